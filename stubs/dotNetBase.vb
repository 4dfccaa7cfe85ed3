' Stand-in for the library dotNetBase.Windows.Forms, which no registry serves: only the members
' this program uses. messageBoxEx hands on to MessageBox, progressOverlay lays a panel with title,
' description and progress bar over its Owner, DateTimePicker asks for a date and time in a
' small modal dialog.
Imports WF = System.Windows.Forms

Namespace dotNetBase.Windows.Forms

    Public Class messageBoxEx
        Public Shared Function Show(owner As WF.IWin32Window, title As String, header As String, text As String, buttons As WF.MessageBoxButtons, icon As WF.MessageBoxIcon) As WF.DialogResult
            Return WF.MessageBox.Show(owner, header & vbNewLine & vbNewLine & text, title, buttons, icon)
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
