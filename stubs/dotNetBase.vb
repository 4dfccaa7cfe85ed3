' Stand-in for the library dotNetBase.Windows.Forms, which no registry serves: only the members
' this program uses. messageBoxEx shows a modal dialog with header, icon, the text in a scrolling
' read-only box and the buttons given, progressOverlay lays a panel with title, description and
' progress bar over its Owner, DateTimePicker asks for a date and time in a small modal dialog.
Imports WF = System.Windows.Forms

Namespace dotNetBase.Windows.Forms

    Public Class messageBoxEx
        Public Shared Function Show(owner As WF.IWin32Window, title As String, header As String, text As String, buttons As WF.MessageBoxButtons, icon As WF.MessageBoxIcon) As WF.DialogResult
            Dim results As WF.DialogResult() = {WF.DialogResult.OK}
            Select Case buttons
                Case WF.MessageBoxButtons.OKCancel : results = {WF.DialogResult.OK, WF.DialogResult.Cancel}
                Case WF.MessageBoxButtons.AbortRetryIgnore : results = {WF.DialogResult.Abort, WF.DialogResult.Retry, WF.DialogResult.Ignore}
                Case WF.MessageBoxButtons.YesNoCancel : results = {WF.DialogResult.Yes, WF.DialogResult.No, WF.DialogResult.Cancel}
                Case WF.MessageBoxButtons.YesNo : results = {WF.DialogResult.Yes, WF.DialogResult.No}
                Case WF.MessageBoxButtons.RetryCancel : results = {WF.DialogResult.Retry, WF.DialogResult.Cancel}
            End Select
            Dim texts As New Dictionary(Of WF.DialogResult, String) From {{WF.DialogResult.OK, "OK"}, {WF.DialogResult.Cancel, "Abbrechen"}, {WF.DialogResult.Abort, "Abbrechen"}, {WF.DialogResult.Retry, "Wiederholen"}, {WF.DialogResult.Ignore, "Ignorieren"}, {WF.DialogResult.Yes, "Ja"}, {WF.DialogResult.No, "Nein"}}
            Dim symbol As Icon = Nothing
            Select Case icon
                Case WF.MessageBoxIcon.Information : symbol = SystemIcons.Information
                Case WF.MessageBoxIcon.Warning : symbol = SystemIcons.Warning
                Case WF.MessageBoxIcon.Error : symbol = SystemIcons.Error
                Case WF.MessageBoxIcon.Question : symbol = SystemIcons.Question
            End Select
            Using dlg As New WF.Form With {.Text = title, .FormBorderStyle = WF.FormBorderStyle.FixedDialog, .StartPosition = WF.FormStartPosition.CenterParent, .ClientSize = New Size(480, 360), .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
                Dim buttonRow As New WF.FlowLayoutPanel With {.Dock = WF.DockStyle.Bottom, .Height = 40, .FlowDirection = WF.FlowDirection.RightToLeft, .Padding = New WF.Padding(6)}
                For i As Integer = results.Length - 1 To 0 Step -1
                    Dim button As New WF.Button With {.Text = texts(results(i)), .DialogResult = results(i)}
                    buttonRow.Controls.Add(button)
                    If i = 0 Then dlg.AcceptButton = button
                Next
                dlg.Controls.Add(New WF.TextBox With {.Text = text, .Multiline = True, .ReadOnly = True, .ScrollBars = WF.ScrollBars.Vertical, .TabStop = False, .Dock = WF.DockStyle.Fill})
                dlg.Controls.Add(buttonRow)
                Dim headerRow As New WF.Panel With {.Dock = WF.DockStyle.Top, .Height = 48}
                headerRow.Controls.Add(New WF.Label With {.Text = header, .Font = New Font(WF.Control.DefaultFont, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft, .Dock = WF.DockStyle.Fill})
                If symbol IsNot Nothing Then headerRow.Controls.Add(New WF.PictureBox With {.Image = symbol.ToBitmap(), .SizeMode = WF.PictureBoxSizeMode.CenterImage, .Dock = WF.DockStyle.Left, .Width = 48})
                dlg.Controls.Add(headerRow)
                Return dlg.ShowDialog(owner)
            End Using
        End Function
    End Class

    Public Enum ProgressBarState
        [Default]
    End Enum

    Public Class progressOverlay
        Inherits System.ComponentModel.Component

        Public Property Owner As WF.Form
        Public Property Title As String
        Public Property backColor As Color
        Public Property frameColor As Color
        Public Property titleColor As Color
        Public Property titleFont As Font
        Public Property descriptionColor As Color
        Public Property descriptionFont As Font
        Public Property progressState As ProgressBarState

        Private panel As WF.Panel
        Private lblDescription As New WF.Label With {.Dock = WF.DockStyle.Fill}
        Private bar As New WF.ProgressBar With {.Dock = WF.DockStyle.Bottom}

        Public Property Description As String
            Get
                Return lblDescription.Text
            End Get
            Set(value As String)
                lblDescription.Text = value
            End Set
        End Property

        Public Property percentDone As Integer
            Get
                Return bar.Value
            End Get
            Set(value As Integer)
                bar.Value = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public Sub showOverlay()
            lblDescription.ForeColor = descriptionColor
            lblDescription.Font = descriptionFont
            panel = New WF.Panel With {.BackColor = frameColor, .Padding = New WF.Padding(2), .Size = New Size(300, 110)}
            Dim inner As New WF.Panel With {.BackColor = backColor, .Dock = WF.DockStyle.Fill, .Padding = New WF.Padding(8)}
            inner.Controls.Add(lblDescription)
            inner.Controls.Add(bar)
            inner.Controls.Add(New WF.Label With {.Text = Title, .ForeColor = titleColor, .Font = titleFont, .Dock = WF.DockStyle.Top, .Height = 24})
            panel.Controls.Add(inner)
            panel.Location = New Point((Owner.ClientSize.Width - panel.Width) \ 2, (Owner.ClientSize.Height - panel.Height) \ 2)
            Owner.Controls.Add(panel)
            panel.BringToFront()
        End Sub

        Public Sub hideOverlay()
            Owner.Controls.Remove(panel)
            panel.Controls.Clear()
            panel.Dispose()
        End Sub
    End Class

    Public Class DateTimePicker
        Public Function Show(prompt As String) As Date
            Using dlg As New WF.Form With {.Text = "Datum und Uhrzeit", .FormBorderStyle = WF.FormBorderStyle.FixedDialog, .StartPosition = WF.FormStartPosition.CenterParent, .ClientSize = New Size(260, 100), .MinimizeBox = False, .MaximizeBox = False}
                Dim picker As New WF.DateTimePicker With {.Format = WF.DateTimePickerFormat.Custom, .CustomFormat = "dd.MM.yyyy HH:mm", .Location = New Point(10, 35), .Width = 240}
                Dim ok As New WF.Button With {.Text = "OK", .DialogResult = WF.DialogResult.OK, .Location = New Point(175, 68)}
                dlg.Controls.Add(New WF.Label With {.Text = prompt, .Location = New Point(10, 10), .AutoSize = True})
                dlg.Controls.Add(picker)
                dlg.Controls.Add(ok)
                dlg.AcceptButton = ok
                dlg.ShowDialog()
                Return picker.Value
            End Using
        End Function
    End Class

End Namespace
