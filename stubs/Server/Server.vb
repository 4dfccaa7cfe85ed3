' Stand-in for the Leitstelle server, which is not to be had. It answers the commands the client
' sends (TCP port 60351, UTF-16 lines) from its own state: accounts from accounts.txt
' (name;MD5 of the password;right 0 leader / 1 dispatcher / 2 user), buses from fleet.txt
' (type;number). Drivers use another program; this console stands in for them: a line typed here
' goes to every client as it is (/usrlogin, /usrlstlogin, /usrlstlogout, /usrkicked, /logout
' with a name), and the presence it announces answers /getusers and /getallusers.
' Started in stubs/Server; Web.vb serves the update files and the web functions.
Imports System.Net.Sockets

Module Server
    Public Const Port As Integer = 60351
    ReadOnly sync As New Object
    ReadOnly accounts As New List(Of Account)
    ReadOnly fleet As New List(Of String())
    ReadOnly dispatchers As New List(Of Dispatcher)
    ReadOnly events As New List(Of LstEvent)
    ''' <summary>Driver name, and whether the driver is in a Leitstelle.</summary>
    ReadOnly drivers As New Dictionary(Of String, Boolean)

    Class Account
        Public name, hash, right As String
    End Class

    Class LstEvent
        Public name As String, start, ende As Date, started As Boolean
    End Class

    Class Dispatcher
        Public name As String, account As Account, client As TcpClient, writer As StreamWriter
        Public map As String = "", duties As String = "0", occupied As String = "0", timetype As String = "0"
        Public starttime, timedif As Long

        Sub Send(line As String)
            Try
                writer.WriteLine(line)
                writer.Flush()
            Catch
            End Try
        End Sub

        ''' <summary>The dispatch time in the client's time mode.</summary>
        Function Time() As Date
            If timetype = "1" Then Return Now.AddTicks(timedif)
            If timetype = "2" AndAlso New Date(starttime) > Now Then Return New Date(starttime)
            Return Now
        End Function
    End Class

    Sub Main()
        For Each l In File.ReadAllLines("accounts.txt").Where(Function(x) x.Contains(";"))
            Dim p = l.Split(";"c)
            accounts.Add(New Account With {.name = p(0), .hash = p(1), .right = p(2)})
        Next
        fleet.AddRange(File.ReadAllLines("fleet.txt").Where(Function(x) x.Contains(";")).Select(Function(x) x.Split(";"c)))
        Web.Start()
        Dim listener As New TcpListener(IPAddress.Loopback, Port)
        listener.Start()
        Start(Sub()
                  Do
                      Dim c = listener.AcceptTcpClient()
                      Start(Sub() Handle(c))
                  Loop
              End Sub)
        Start(AddressOf WatchEvents)
        Console.WriteLine("Leitstellen-Server lauscht auf Port " & Port & ". Fahrerzeilen hier eingeben, z.B. /usrlstlogin Max")
        Do
            Dim line = Console.ReadLine()
            If line Is Nothing Then Thread.Sleep(Timeout.Infinite)
            If line.Trim() <> "" Then DriverLine(line.Trim())
        Loop
    End Sub

    Sub Start(work As ThreadStart)
        Dim t As New Thread(work) With {.IsBackground = True}
        t.Start()
    End Sub

    Sub DriverLine(line As String)
        SyncLock sync
            Dim cmd = line.Split(" "c)(0), name = line.Substring(cmd.Length).Trim()
            Select Case cmd
                Case "/usrlogin" : drivers(name) = False
                Case "/usrlstlogin" : drivers(name) = True
                Case "/usrlstlogout", "/usrkicked" : If drivers.ContainsKey(name) Then drivers(name) = False
                Case "/logout" : drivers.Remove(name)
            End Select
            SendAll(line)
        End SyncLock
    End Sub

    Sub SendAll(line As String, Optional except As Dispatcher = Nothing)
        For Each d In dispatchers.ToArray()
            If d IsNot except Then d.Send(line)
        Next
    End Sub

    Sub Handle(client As TcpClient)
        Dim stream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.Unicode)
        Dim d As New Dispatcher With {.client = client, .writer = New StreamWriter(stream, Encoding.Unicode)}
        Try
            d.Send("/nick?")
            d.name = reader.ReadLine()
            SyncLock sync
                d.account = accounts.Find(Function(a) a.name = d.name)
            End SyncLock
            If d.account Is Nothing Then
                d.Send("/unknown")
                Exit Try
            End If
            d.Send("/welcome " & d.name)
            If reader.ReadLine() <> "/login " & d.account.hash Then
                d.Send("/denied")
                Exit Try
            End If
            d.Send("/accepted")
            SyncLock sync
                SendAll("/lstlogin " & d.name)
                dispatchers.Add(d)
            End SyncLock
            Console.WriteLine("Disponent " & d.name & " angemeldet")
            Do
                Dim line = reader.ReadLine()
                If line Is Nothing OrElse line = "/exit" Then Exit Do
                SyncLock sync
                    Command(d, line)
                End SyncLock
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
        SyncLock sync
            If dispatchers.Remove(d) Then
                SendAll("/lstlogout " & d.name)
                Console.WriteLine("Disponent " & d.name & " abgemeldet")
            End If
        End SyncLock
        client.Close()
    End Sub

    Sub Command(d As Dispatcher, line As String)
        If Not line.StartsWith("/") Then
            SendAll(d.name & ": " & line, d)
            Return
        End If
        Dim cmd = line.Split(" "c)(0)
        Dim arg = If(line.Length > cmd.Length, line.Substring(cmd.Length + 1), "")
        Dim p = arg.Split(";"c)
        Select Case cmd
            Case "/getauth" : d.Send("/auth " & d.account.right)
            Case "/map"
                d.map = arg
                SendAll("/mapchange " & d.name & ";" & arg, d)
            Case "/duty" : d.duties = arg
            Case "/occupied" : d.occupied = arg
            Case "/timetype" : d.timetype = arg
            Case "/starttime" : d.starttime = CLng(arg)
            Case "/timedif" : d.timedif = CLng(arg)
            Case "/lst"
                For Each o In dispatchers
                    d.Send("/lst " & o.name & ";" & o.map & ";" & o.occupied & "/" & o.duties & ";" & o.Time().ToString("dd.MM.yy HH:mm"))
                Next
            Case "/getusers"
                d.Send("/clearusrlist")
                For Each u In drivers.Where(Function(x) x.Value)
                    d.Send("/lstusr " & u.Key)
                Next
            Case "/getallusers"
                d.Send("/clearallusrlist")
                For Each u In drivers
                    d.Send("/usr " & u.Key & ";" & If(u.Value, "Leitstelle", "-"))
                Next
            Case "/msg"
                Dim target = dispatchers.Find(Function(o) o.name = p(0))
                If target IsNot Nothing Then target.Send("/prv " & d.name & ";" & arg.Substring(p(0).Length + 1))
            Case "/addevnt" : events.Add(New LstEvent With {.name = p(0), .start = New Date(CLng(p(1))), .ende = New Date(CLng(p(2)))})
            Case "/remevnt" : events.RemoveAll(Function(e) e.name = arg)
            Case "/getevents"
                For Each e In events
                    Dim left = If(e.started, "E: " & Span(e.ende - Now), "S: " & Span(e.start - Now))
                    d.Send("/event " & e.name & ";" & e.start.ToString("dd.MM.yy HH:mm") & ";" & e.ende.ToString("dd.MM.yy HH:mm") & ";" & left)
                Next
            Case "/getbustypes"
                For Each t In fleet.Select(Function(f) f(0)).Distinct()
                    d.Send("/bus " & t)
                Next
            Case "/getbusnumbers"
                For Each f In fleet.Where(Function(x) x(0) = arg)
                    d.Send("/busnr " & f(0) & ";" & f(1))
                Next
            Case "/changepass" : d.account.hash = arg
            Case "/setuserduty", "/setuserbus", "/setuserinfo", "/setuserwork"
                Console.WriteLine("An Fahrer (von " & d.name & "): " & line)
            Case Else
                If d.account.right = "0" Then Admin(cmd, arg, p, d)
        End Select
    End Sub

    Sub Admin(cmd As String, arg As String, p As String(), d As Dispatcher)
        Select Case cmd
            Case "/broadcast" : SendAll("/broadcast " & arg)
            Case "/restart"
                SendAll("/restart")
                Console.WriteLine("Neustart: alle Verbindungen werden getrennt")
                For Each o In dispatchers.ToArray()
                    o.client.Close()
                Next
            Case "/getuserlist"
                For Each a In accounts
                    d.Send("/user " & a.name & ";" & a.right)
                Next
            Case "/adduser" : accounts.Add(New Account With {.name = p(0), .hash = p(1), .right = p(2)})
            Case "/changeuserpasswd" : accounts.FindAll(Function(a) a.name = p(0)).ForEach(Sub(a) a.hash = p(1))
            Case "/changeauth" : accounts.FindAll(Function(a) a.name = p(0)).ForEach(Sub(a) a.right = p(1))
            Case "/userrem" : accounts.RemoveAll(Function(a) a.name = arg)
        End Select
    End Sub

    Function Span(t As TimeSpan) As String
        Return CInt(Math.Floor(t.TotalHours)) & ":" & t.ToString("mm\:ss")
    End Function

    ''' <summary>Sends /eventstart and /eventstop when an event starts and ends.</summary>
    Sub WatchEvents()
        Do
            Thread.Sleep(1000)
            SyncLock sync
                For Each e In events.ToArray()
                    If Not e.started AndAlso Now >= e.start Then
                        e.started = True
                        SendAll("/eventstart " & e.name)
                    End If
                    If Now >= e.ende Then
                        events.Remove(e)
                        SendAll("/eventstop " & e.name)
                    End If
                Next
            End SyncLock
        Loop
    End Sub
End Module
