Imports System.Security.Cryptography
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits MetroSuite.MetroForm

    'Leitstelle Form
    Public ReadOnly Property zugewiesen As List(Of String)
        Get
            ' Builds a new list on every read from the username box of each User control in
            ' FlowLayoutPanel1, in panel order. Every child must be a User, or the For Each cast
            ' throws an InvalidCastException.
            Dim list As New List(Of String)
            For Each child As User In FlowLayoutPanel1.Controls
                list.Add(child.txt_username.Text)
            Next
            Return list
        End Get
    End Property

    'Connection Stuff

    'Netzwerkaktionen
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Shutdown runs in this order: offer to save, delete the autosave file, send /exit, hide
        ' the tray icon, then end the process. The /exit write sits in an empty Try so that a
        ' closed or never-opened connection cannot stop shutdown.
        WouldYouLikeToSave()
        If My.Computer.FileSystem.FileExists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle\autosave.srlst")) Then
            My.Computer.FileSystem.DeleteFile(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle\autosave.srlst"))
        End If
        Try
            streamw.WriteLine("/exit")
            streamw.Flush()
        Catch
        End Try
        ni_info.Visible = False
        Try
            End
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Handles every line from the server, called on the UI thread through Listen, and also logs
    ''' local status text. Lines starting with "/" are commands picked by prefix, and many of them
    ''' call AddItem again with plain text to log the event. Other lines go to ListBox1. sound 0
    ''' plays the notification sound, 1 plays the private-chat sound, and 2 or any other value plays
    ''' nothing.
    ''' </summary>
    Private Sub AddItem(s As String, Optional ByVal sound As Integer = 0)
        ' The time is stamped before the Nothing check, so even a Nothing call counts as a
        ' received message.
        lastmessagetime = Now
        If s Is Nothing Then Exit Sub
        lbl_lastmsg.Text = s
        ' Branch order matters because the prefixes overlap: "/usrlogin", "/usrkicked",
        ' "/usrlstlogin" and "/usrlstlogout" must come before "/usr", and "/lstlogin",
        ' "/lstlogout" and "/lstusr" before "/lst", with "/eventstart" and "/eventstop" before
        ' "/event" and "/busnr" before "/bus". Each Substring index is the length of its prefix,
        ' so "/lstlogin abc" gives "abc" after Trim.
        If s.StartsWith("/") Then
            If (s.StartsWith("/lstlogin")) Then
                AddItem("Disponent " & s.Substring(9).Trim & " hat sich angemeldet", 2)
            ElseIf (s.StartsWith("/usrlogin")) Then
                AddItem("User " & s.Substring(9).Trim & " hat sich angemeldet", 2)
                ' Asks the server for the full user list again so it reflects the new login.
                streamw.WriteLine("/getallusers")
                streamw.Flush()
            ElseIf (s.StartsWith("/lstlogout")) Then
                AddItem("Disponent " & s.Substring(10).Trim & " hat sich abgemeldet", 2)
            ElseIf (s.StartsWith("/logout")) Then
                AddItem("User " & s.Substring(7).Trim & " hat sich abgemeldet", 2)
                streamw.WriteLine("/getallusers")
                streamw.Flush()
            ElseIf (s.StartsWith("/user")) Then
                userverwaltung.adduser(s.Substring(5).Trim)
            ElseIf (s.StartsWith("/broadcast")) Then
                AddItem("Broadcast: " & s.Substring(10).Trim, 0)
                Notification("SR Leitstelle-Broadcast", s.Substring(10).Trim, ToolTipIcon.Warning)
                ' MsgBox blocks the UI thread, and because Invoke waits for AddItem to return,
                ' Listen reads no further lines until the box is dismissed.
                MsgBox(s.Substring(10).Trim, Title:="Serverseiter Broadcast!")
            ElseIf (s.StartsWith("/clearusrlist")) Then
                ' Each clear command empties a backing list and its list view together, so the two
                ' stay in step when the /lstusr or /usr lines refill them.
                lstuser.Clear()
                lv_your_user.Items.Clear()
            ElseIf (s.StartsWith("/clearallusrlist")) Then
                alluser.Clear()
                lv_all_users.Items.Clear()
            ElseIf (s.StartsWith("/lstusr")) Then
                ' Each active-duty User control with a matching username adds its duty id as a
                ' further subitem. A name with no active duty gets no second column.
                lstuser.Add(s.Substring(7).Trim)
                Dim u = lv_your_user.Items.Add(s.Substring(7).Trim)
                For Each u2 As User In FlowLayoutPanel1.Controls
                    If u2.duty.isActualDuty And u2.txt_username.Text = s.Substring(7).Trim Then u.SubItems.Add(u2.duty.dutyid)
                Next

            ElseIf (s.StartsWith("/usrkicked")) Then
                AddItem("User " & s.Substring(10).Trim & " wurde aus der Leitstelle gekickt", 2)
                Notification("SR Leitstelle", "User " & s.Substring(10).Trim & " wurde aus der Leitstelle gekickt", ToolTipIcon.Error)
                streamw.WriteLine("/getusers")
                streamw.Flush()
            ElseIf (s.StartsWith("/usrlstlogin")) Then
                AddItem("User " & s.Substring(12).Trim & " hat sich in der Leitstelle angemeldet", 2)
                Notification("SR Leitstelle", "User " & s.Substring(12).Trim & " hat sich in der Leitstelle angemeldet", ToolTipIcon.Info)
                streamw.WriteLine("/getusers")
                streamw.Flush()
            ElseIf (s.StartsWith("/usrlstlogout")) Then
                AddItem("User " & s.Substring(13).Trim & " hat sich aus deiner Leitstelle abgemeldet", 2)
                Notification("SR Leitstelle", "User " & s.Substring(13).Trim & " hat sich in der Leitstelle abgemeldet", ToolTipIcon.Info)
                ' A matching control gets state Unfall and " DISCONN" appended to its duty user. A
                ' second logout for the same name appends the marker again.
                For Each child As User In FlowLayoutPanel1.Controls
                    If child.txt_username.Text = s.Substring(13).Trim Then
                        child.duty.state = state.Unfall
                        child.duty.user &= " DISCONN"
                        child.refreshData()
                    End If
                Next
                streamw.WriteLine("/getusers")
                streamw.Flush()
            ElseIf (s.StartsWith("/usr")) Then
                ' The payload must be "name;value". A line without ";" throws at index 1, and the
                ' exception reaches Listen's Catch through Invoke.
                alluser.Add(New KeyValuePair(Of String, String)(s.Substring(4).Trim().Split(";")(0), s.Substring(4).Trim().Split(";")(1)))
                Dim u = lv_all_users.Items.Add(s.Substring(4).Trim().Split(";")(0))
                u.SubItems.Add(s.Substring(4).Trim().Split(";")(1))
            ElseIf (s.StartsWith("/auth")) Then
                ' "0" shows the admin menu, "1" hides it, and "2" ends the whole process after a
                ' message. Any other value changes nothing.
                If s.Substring(5).Trim() = "0" Then
                    AdminfunktionenToolStripMenuItem.Visible = True
                ElseIf s.Substring(5).Trim() = "1" Then
                    AdminfunktionenToolStripMenuItem.Visible = False
                ElseIf s.Substring(5).Trim() = "2" Then
                    MsgBox("Sie haben keine Autorisation, dieses Programm zu verwenden!")
                    End
                End If
            ElseIf (s.StartsWith("/prv")) Then
                ' The split keeps only the first two parts, so "/prv abc;hi;there" shows "hi" and
                ' drops "there".
                AddItem("PN von " & s.Substring(4).Split(";")(0).Trim & ": " & s.Substring(4).Split(";")(1).Trim, 1)
                Notification("SR Leitstelle", "PN von " & s.Substring(4).Split(";")(0).Trim & ": " & s.Substring(4).Split(";")(1).Trim, ToolTipIcon.Warning)
            ElseIf (s.StartsWith("/lst")) Then
                ' The record is "name;map;dt;alarm", and dt has the form "a/b". VB compares the
                ' string part a with the integer numerically: "3/5" gives Lime (3 < 4), "4/5"
                ' gives Yellow, and "5/5" gives Red with white text. An empty map leaves the row
                ' uncoloured with no subitems.
                Dim name As String = s.Substring(4).Trim().Split(";")(0).Trim()
                Dim map As String = s.Substring(4).Trim().Split(";")(1).Trim()
                Dim dt As String = s.Substring(4).Trim().Split(";")(2).Trim()
                Dim alarm As String = s.Substring(4).Trim().Split(";")(3).Trim()
                Dim i As ListViewItem = lv_disponenten.Items.Add(name)
                If map = "" Then
                    'nix
                ElseIf dt.Split("/")(0) < CInt(dt.Split("/")(1)) - 1 Then
                    i.BackColor = Color.Lime
                ElseIf dt.Split("/")(0) < CInt(dt.Split("/")(1)) Then
                    i.BackColor = Color.Yellow
                Else
                    i.BackColor = Color.Red
                    i.ForeColor = Color.White
                End If
                If map = "" Then
                    'nix
                Else
                    i.SubItems.Add(map)
                    i.SubItems.Add(dt)
                    i.SubItems.Add(alarm)
                End If
            ElseIf (s.StartsWith("/eventstart")) Then
                ' The event name is passed on without Trim. fill_evnt_list then clears lv_events
                ' and asks for the events again.
                AddItem("Event " & s.Substring(11) & " ist nun gestartet!", 1)
                Notification("SR Leitstelle", "Event " & s.Substring(11) & " ist nun gestartet!", ToolTipIcon.Info)
                fill_evnt_list()
            ElseIf (s.StartsWith("/eventstop")) Then
                AddItem("Event " & s.Substring(11) & " ist nun beendet!", 1)
                Notification("SR Leitstelle", "Event " & s.Substring(11) & " ist nun beendet!", ToolTipIcon.Info)
                fill_evnt_list()
            ElseIf (s.StartsWith("/event")) Then
                ' The record is "name;target;start;state". A state starting with "S:" is shown
                ' yellow, and anything else lime.
                Dim name As String = s.Substring(6).Trim().Split(";")(0).Trim()
                Dim target As String = s.Substring(6).Trim().Split(";")(1).Trim()
                Dim start As String = s.Substring(6).Trim().Split(";")(2).Trim()
                Dim state As String = s.Substring(6).Trim().Split(";")(3).Trim()
                Dim i As ListViewItem = lv_events.Items.Add(name)
                If state.StartsWith("S:") Then
                    i.BackColor = Color.Yellow
                Else
                    i.BackColor = Color.Lime
                End If
                i.SubItems.Add(target)
                i.SubItems.Add(start)
                i.SubItems.Add(state)
            ElseIf (s.StartsWith("/busnr")) Then
                ' The number is added to each Bus named bustype. The loading overlay closes on the
                ' first bus number that arrives.
                Dim bustype As String = s.Substring(6).Split(";")(0).Trim()
                Dim busnr As String = s.Substring(6).Split(";")(1).Trim()
                For Each child In busses
                    If child.name = bustype Then child.addNumber(busnr)
                Next
                closeLoading()
            ElseIf (s.StartsWith("/bus")) Then
                ' A bus type already in busses is ignored, so its numbers are never requested
                ' twice. busses is created in connect_to_server before /getbustypes is sent.
                Dim busname As String = s.Substring(4).Trim()
                Dim bexists As Boolean = False
                For Each child In busses
                    If child.name = busname Then
                        bexists = True
                        Exit For
                    End If
                Next
                If Not bexists Then
                    busses.Add(New Bus(busname))
                    streamw.WriteLine("/getbusnumbers " + busname)
                    streamw.Flush()
                End If
            ElseIf (s.StartsWith("/mapchange ")) Then
                ' The prefix includes a trailing space, and Substring(10) starts at that space.
                ' The payload is "name;map".
                AddItem("Disponent " & s.Substring(10).Trim().Split(";")(0) & " leitet nun " & s.Substring(10).Trim().Split(";")(1), 0)
            ElseIf (s.StartsWith("/restart")) Then
                Panel1.Width = 0
                ' Closing client ends Listen's loop, which runs only while client.Connected is
                ' True. tim_reconnecthelper then handles the reconnect.
                client.Close()
                busses.Clear()
                Notification("SR Leitstelle", "Server wird neugestartet - Verbinde mich gleich erneut.", ToolTipIcon.Info)
                AddItem("Server wird neugestartet ...")
                tim_reconnecthelper.Start()
            End If
        Else
            If sound = 0 Then
                My.Computer.Audio.Play(My.Resources.notification, AudioPlayMode.Background)
            ElseIf sound = 1 Then
                My.Computer.Audio.Play(My.Resources.privatechat, AudioPlayMode.Background)
            End If
            ListBox1.Items.Add(s)
            ' When Panel1 is collapsed to width 0 the chat cannot be seen, so the toggle button
            ' turns red instead. Otherwise ListBox1 flashes red for about 110 ms (11 passes of 10
            ' ms), with DoEvents letting the colour paint.
            If Me.Panel1.Size.Width = 0 Then
                cmd_rein_raus.BackColor = Color.Red
            Else
                ListBox1.BackColor = Color.Red
                For i As Integer = 0 To 10
                    Application.DoEvents()
                    Thread.Sleep(10)
                Next
                ListBox1.BackColor = Color.White
            End If
        End If
        ' Selects the last line to scroll to the newest entry. This also runs for commands, even
        ' when nothing was added.
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
    End Sub
    ''' <summary>
    ''' Clearing after the requests still comes before any reply when called on the UI thread,
    ''' because replies reach AddItem only through Invoke on that same thread.
    ''' </summary>
    Public Sub fill_lst_list()
        streamw.WriteLine("/lst")
        streamw.Flush()
        streamw.WriteLine("/getusers")
        streamw.Flush()
        streamw.WriteLine("/getallusers")
        streamw.Flush()
        lv_disponenten.Items.Clear()
    End Sub
    Public Sub fill_evnt_list()
        streamw.WriteLine("/getevents")
        streamw.Flush()
        lv_events.Items.Clear()
    End Sub
    ''' <summary>
    ''' The handshake runs in a fixed order: read "/nick?", send the username, expect "/welcome",
    ''' send "/login" with the MD5 hex of the password, and expect "/accepted". Every failure shows
    ''' a message, closes client and hides the loading overlay. An empty address falls back to
    ''' My.Settings.serverurl. Both ends use UTF-16 (Encoding.Unicode).
    ''' </summary>
    Private Sub connect_to_server(username As String, password As String, Optional ByVal address As String = "")
        showLoading()
        Try
            client = New TcpClient()
            If address = "" Then
                client.Connect(My.Settings.serverurl, serverport)
            Else
                client.Connect(address, serverport)
            End If

            If client.Connected Then
                stream = client.GetStream
                streamw = New StreamWriter(stream, Encoding.Unicode)
                streamr = New StreamReader(stream, Encoding.Unicode)
                ' If the server closes the connection, ReadLine returns Nothing and Trim throws,
                ' which ends in the Catch message below.
                If streamr.ReadLine.Trim() = "/nick?" Then
                    streamw.WriteLine(username)
                    streamw.Flush()
                    If streamr.ReadLine().StartsWith("/welcome") Then
                        streamw.WriteLine("/login " + MD5StringHash(password))
                        streamw.Flush()
                        If streamr.ReadLine() = "/accepted" Then
                            ' Listen starts only after the handshake reads are done, because from
                            ' here on it is the only reader of streamr.
                            t = New Thread(AddressOf Listen)
                            t.Start()
                            busses = New List(Of Bus)
                            streamw.WriteLine("/getauth")
                            streamw.Flush()
                            Me.username = username
                            Me.password = password
                            ' With a control centre loaded, the server is told its map, the number
                            ' of User controls, and how many are not nichtZugeteilt. For example,
                            ' 5 controls with 2 unassigned send "/duty 5" and "/occupied 3".
                            If lst IsNot Nothing Then
                                streamw.WriteLine("/map " + lst.mapname)
                                streamw.Flush()
                                streamw.WriteLine("/duty " & FlowLayoutPanel1.Controls.Count)
                                streamw.Flush()
                                Dim occu As Integer = 0
                                For Each child As User In FlowLayoutPanel1.Controls
                                    If Not child.duty.state = state.nichtZugeteilt Then occu += 1
                                Next
                                streamw.WriteLine("/occupied " & occu)
                                streamw.Flush()
                            End If
                            fill_lst_list()
                            fill_evnt_list()
                            streamw.WriteLine("/getbustypes")
                            streamw.Flush()
                            AddItem("Verbindung erfolgreich hergestellt.")
                            cmd_rein_raus.PerformClick()
                        Else
                            MessageBox.Show("Verbindung zum Server nicht möglich." & vbNewLine & vbNewLine & "Passwort nicht korrekt")
                            client.Close()
                            closeLoading()
                        End If
                    Else
                        MessageBox.Show("Verbindung zum Server nicht möglich." & vbNewLine & vbNewLine & "Benutzername falsch")
                        client.Close()
                        closeLoading()
                    End If
                Else
                    MessageBox.Show("Verbindung zum Server nicht möglich." & vbNewLine & vbNewLine & "Nicht kompatibler Server")
                    client.Close()
                    closeLoading()
                End If
            Else
                MessageBox.Show("Verbindung zum Server nicht möglich." & vbNewLine & vbNewLine & "Verbindung konnte nicht erstellt werden.")
                client.Close()
                closeLoading()
            End If
        Catch ex As Exception
            MessageBox.Show("Verbindung zum Server nicht möglich." & vbNewLine & vbNewLine & ex.Message)
            client.Close()
            closeLoading()
        End Try
    End Sub
    ''' <summary>
    ''' Encodes the text as ASCII, so non-ASCII characters become "?". Each hash byte is written as
    ''' uppercase hex padded to two digits, so byte 10 gives "0A", and the result is always 32
    ''' characters.
    ''' </summary>
    Public Function MD5StringHash(ByVal strString As String) As String

        Dim md5Obj As Security.Cryptography.MD5CryptoServiceProvider = _
         New Security.Cryptography.MD5CryptoServiceProvider
        Dim bytesToHash() As Byte
        Dim bytHash() As Byte
        Dim myString As String = ""
        Dim myTemp As String = ""

        'Hash the Data
        bytesToHash = System.Text.Encoding.ASCII.GetBytes(strString)
        bytHash = md5Obj.ComputeHash(bytesToHash)

        For i As Integer = 0 To (bytHash.Length - 1)
            myTemp = Hex(bytHash(i))
            If Len(myTemp) = 1 Then myTemp = "0" & myTemp
            myString &= myTemp
        Next
        MD5StringHash = myString
    End Function
    ''' <summary>
    ''' Runs on its own thread and reads lines until the server closes the stream or the client
    ''' disconnects.
    ''' </summary>
    Private Sub Listen()
        While client.Connected
            Try
                Dim zeile As String = streamr.ReadLine()
                If zeile Is Nothing Then Exit While
                ' Invoke runs AddItem on the UI thread and waits for it, so lines are handled one
                ' at a time in arrival order.
                Invoke(New DAddItem(AddressOf AddItem), zeile)
            Catch ex As Exception
                ' An Interrupted socket error comes from closing client during a blocking read and
                ' is passed over silently. Any other error is shown, and the loop goes on while
                ' client.Connected is still True.
                If TypeOf ex.InnerException Is SocketException AndAlso DirectCast(ex.InnerException, SocketException).SocketErrorCode = SocketError.Interrupted Then
                Else
                    MessageBox.Show("Fehler bei der Verbindung zum Leitstellenserver: " + vbNewLine + vbNewLine + ex.Message)
                End If
            End Try
        End While
    End Sub
    ''' <summary>
    ''' Reads the whole file into memory and checks it with the byte-array overload.
    ''' </summary>
    Public Function checkSignature(ByVal file As String, ByVal signature As String) As Boolean
        Return checkSignature(My.Computer.FileSystem.ReadAllBytes(file), signature)
    End Function
    ''' <summary>
    ''' Decodes the Base64 signature and checks it with RSA and SHA-1 against the public key XML in
    ''' the resources. Bad Base64, a bad key or any other exception returns False.
    ''' </summary>
    Public Function checkSignature(ByVal btData As Byte(), ByVal signature As String) As Boolean
        Dim RSA = New System.Security.Cryptography.RSACryptoServiceProvider()
        Dim btSignature As Byte()
        Try
            btSignature = System.Convert.FromBase64String(signature)
            RSA.FromXmlString(My.Resources.PublicKey)
            Return RSA.VerifyData(btData, GetType(SHA1), btSignature)
        Catch
            Return False
        End Try
    End Function
End Class
