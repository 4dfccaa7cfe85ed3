#Region "Imports"

Imports System.Security.Cryptography

#End Region

Public Class Userverwaltung
    ''' <summary>
    ''' Parent form whose client connection and writer stream carry every command this control
    ''' sends. It is set once in the constructor.
    ''' </summary>
    Dim par As Form1
    Public Sub New(ByVal parent As Form1)
        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()
        par = parent
        ' Runs only after par is assigned, because refreshData writes through par.
        refreshData()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub
    Public Sub refreshData()
        ' Clears the list and only sends the request. Entries arrive later, one at a time, through
        ' adduser. If the connection is down or the write throws, the exception is swallowed and
        ' the list stays empty.
        ListBox1.Items.Clear()

        Try
            If par.client.Connected = True Then
                par.streamw.WriteLine("/getuserlist")
                par.streamw.Flush()
            End If
        Catch e As Exception

        End Try
    End Sub
    Public Sub adduser(ByVal str As String)
        ListBox1.Items.Add(str)
    End Sub

    Private Sub cmd_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_add.Click
        Dim newName As String = InputBox("Bitte geben sie den Namen ein.")
        ' Names containing a semicolon are rejected because the command fields are separated by
        ' semicolons.
        If newName = "" Or newName.Contains(";") Then Exit Sub
        Dim newPass As String = InputBox("Bitte das Passwort des neuen Benutzers eingeben. Achtung: Wird angezeigt!")
        If newPass = "" Then Exit Sub
        ' Sends name;hash;2, so a new user starts at auth level 2, the same value cmd_user sends.
        par.streamw.WriteLine("/adduser " & newName & ";" & MD5StringHash(newPass) & ";2")
        par.streamw.Flush()
        refreshData()
    End Sub

    Private Sub cmd_passwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_passwd.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim newPass As String = InputBox("Bitte neues PW eingeben. Achtung: Wird angezeigt!")
        If newPass = "" Then Exit Sub
        ' Each list entry is split on semicolons, and its first field is used as the user name.
        par.streamw.WriteLine("/changeuserpasswd " & ListBox1.SelectedItem.ToString.Split(";"c)(0) & ";" & MD5StringHash(newPass))
        par.streamw.Flush()
        refreshData()
    End Sub

    Private Sub cmd_leader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_leader.Click
        changeAuth("0")
    End Sub
    ''' <summary>
    ''' Sends the selected user's name with newAuth. The three level buttons pass "0", "1" or "2".
    ''' </summary>
    Public Sub changeAuth(ByVal newAuth As String)
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        par.streamw.WriteLine("/changeauth " & ListBox1.SelectedItem.ToString.Split(";"c)(0) & ";" & newAuth)
        par.streamw.Flush()
        refreshData()
    End Sub
    Private Sub cmd_dispo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_dispo.Click
        changeAuth("1")
    End Sub

    Private Sub cmd_user_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_user.Click
        changeAuth("2")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Removes this control from whatever container currently holds it, which closes the view.
        Parent.Controls.Remove(Me)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        par.streamw.WriteLine("/userrem " & ListBox1.SelectedItem.ToString.Split(";"c)(0))
        par.streamw.Flush()
        refreshData()
    End Sub
    ''' <summary>
    ''' Hashes the ASCII bytes of the text with MD5 and returns 32 uppercase hex characters. ASCII
    ''' encoding turns non-ASCII characters into "?" before hashing.
    ''' </summary>
    Public Function MD5StringHash(ByVal strString As String) As String
        Dim objMD5 As New MD5CryptoServiceProvider, arrData() As Byte, arrHash() As Byte, strHash As String = "", strTemp As String = ""

        arrData = System.Text.Encoding.ASCII.GetBytes(strString)
        arrHash = objMD5.ComputeHash(arrData)

        For i As Integer = 0 To arrHash.Length - 1
            strTemp = Hex(arrHash(i))
            ' Hex drops leading zeros, so byte 10 gives "A", which is padded to "0A" to keep two
            ' characters per byte.
            If Len(strTemp) = 1 Then strTemp = "0" & strTemp
            strHash &= strTemp
        Next

        Return strHash
    End Function
End Class
