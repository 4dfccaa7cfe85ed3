''' <summary>
''' Shows a login form filled from the saved nickname and password settings; OK clears abort, then
''' saves both fields, or blanks them when chk_save is unchecked, and closes, while Cancel only
''' closes.
''' </summary>
Public Class Login
    ''' <summary>
    ''' True when the dialog was closed without OK.
    ''' </summary>
    Public abort As Boolean = True

    Private Sub Login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UsernameTextBox.Text = My.Settings.nickname
        PasswordTextBox.Text = My.Settings.password
        chk_save.Checked = My.Settings.nickname <> ""
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        abort = False
        My.Settings.nickname = If(chk_save.Checked, UsernameTextBox.Text, "")
        My.Settings.password = If(chk_save.Checked, PasswordTextBox.Text, "")
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
End Class
