' Stand-in for the library MetroSuite, which no registry serves: only the members this program
' uses. MetroForm is a borderless form (the program paints its own title row); MetroControlBox
' holds the minimise, maximise and close buttons of the form it sits on.
Imports System.Windows.Forms

Namespace MetroSuite

    Public Class MetroForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
        End Sub
    End Class

    Public Class MetroControlBox
        Inherits UserControl

        Public Property FormHeight As Integer
        Public Property FormWidth As Integer

        Public Sub New()
            Size = New Size(110, 26)
            AddButton("X", 0, Sub(f) f.Close())
            AddButton("□", 1, Sub(f) f.WindowState = If(f.WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized))
            AddButton("_", 2, Sub(f) f.WindowState = FormWindowState.Minimized)
        End Sub

        Private Sub AddButton(text As String, index As Integer, action As Action(Of Form))
            Dim b As New Button With {.Text = text, .FlatStyle = FlatStyle.Flat, .Dock = DockStyle.Right, .Width = 36}
            AddHandler b.Click, Sub() action(FindForm())
            Controls.Add(b)
        End Sub
    End Class

End Namespace
