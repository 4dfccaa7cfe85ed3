' Server functions through the client's own code, the stand-in server (stubs/Server) as its host.
<Collection("Server")>
Public Class ServerTests

    <Fact>
    Public Sub Dispatchers_ListChatAndPrivateMessages()
        ' Using disposes both hosts at the end, so each closes its connection and waits for its
        ' listening thread.
        Using leiter As New FormHost(), dispo As New FormHost()
            leiter.Connect("leiter", "leiter123")
            dispo.Connect("dispo", "dispo123")
            ' The leader must see dispo's login notice before the lists are requested.
            ServerHost.WaitFor(Function() leiter.Messages().Contains("Disponent dispo hat sich angemeldet"))
            leiter.Run(Sub() leiter.Form.fill_lst_list())
            ' The list view is polled until both names appear, since the reply arrives
            ' asynchronously.
            ServerHost.WaitFor(Function() leiter.Run(Function() leiter.Form.lv_disponenten.Items.Cast(Of ListViewItem)().Count(Function(i) i.Text = "dispo" OrElse i.Text = "leiter")) >= 2)
            ' the leader sees the admin menu, bus types and numbers arrive for the panels
            Assert.True(leiter.Run(Function() leiter.Form.AdminfunktionenToolStripMenuItem.Available OrElse leiter.Form.AdminfunktionenToolStripMenuItem.Visible))
            ' The wait is on the total over all bus types, so the test does not depend on how the
            ' numbers are split among them.
            ServerHost.WaitFor(Function() leiter.Run(Function() leiter.Form.busses.Sum(Function(b) b.number.Count)) = 5)
            ' chat
            dispo.Run(Sub()
                          dispo.Form.TextBox1.Text = "Hallo Leiter"
                          ' The handler sends TextBox1's text; the sender argument is Nothing.
                          FormTests.CallPrivate(dispo.Form, "cmd_send_msg_Click", Nothing, EventArgs.Empty)
                      End Sub)
            ServerHost.WaitFor(Function() leiter.Messages().Contains("dispo: Hallo Leiter"))
            ' private message, as the double click on a dispatcher sends it
            dispo.Run(Sub()
                          ' Writes the raw command to the stream; Flush pushes it out at once.
                          dispo.Form.streamw.WriteLine("/msg leiter;Geheim")
                          dispo.Form.streamw.Flush()
                      End Sub)
            ServerHost.WaitFor(Function() leiter.Messages().Contains("PN von dispo: Geheim"))
            dispo.CallPrivate("AusloggenToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ServerHost.WaitFor(Function() leiter.Messages().Contains("Disponent dispo hat sich abgemeldet"))
            ' the server ends the connection: the client stops listening
            leiter.Run(Sub()
                           leiter.Form.streamw.WriteLine("/exit")
                           leiter.Form.streamw.Flush()
                       End Sub)
            Dim listen = DirectCast(GetType(Form1).GetField("t", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(leiter.Form), Threading.Thread)
            ' Join returns False if the thread is still running after 5 seconds.
            Assert.True(listen.Join(5000))
        End Using
    End Sub

    <Fact>
    Public Sub Events_CountDownStartAndStop()
        Using leiter As New FormHost()
            leiter.Connect("leiter", "leiter123")
            ' The start lies 3 seconds ahead and the end 2 seconds after it, both sent as tick
            ' counts.
            Dim start = Now.AddSeconds(3)
            leiter.Run(Sub()
                           leiter.Form.streamw.WriteLine("/addevnt Fest;" & start.Ticks & ";" & start.AddSeconds(2).Ticks)
                           leiter.Form.streamw.Flush()
                           ' Both run in one Invoke, so the event command goes out on the stream
                           ' before the list request.
                           leiter.Form.fill_evnt_list()
                       End Sub)
            ServerHost.WaitFor(Function() leiter.Run(Function() leiter.Form.lv_events.Items.Count) = 1)
            ' Before the start, the fourth column's text begins with "S:".
            Assert.StartsWith("S:", leiter.Run(Function() leiter.Form.lv_events.Items(0).SubItems(3).Text))
            ' Any/Contains is used because the message carries more text around the event name.
            ServerHost.WaitFor(Function() leiter.Messages().Any(Function(m) m.Contains("Fest ist nun gestartet!")))
            ServerHost.WaitFor(Function() leiter.Messages().Any(Function(m) m.Contains("Fest ist nun beendet!")))
        End Using
    End Sub

    <Fact>
    Public Sub Drivers_PresenceAndAssignment()
        Using leiter As New FormHost()
            leiter.Connect("leiter", "leiter123")
            ' Lines typed on the server console stand in for the drivers' program.
            ServerHost.Console("/usrlogin Erika")
            ServerHost.Console("/usrlstlogin Erika")
            ServerHost.WaitFor(Function() leiter.Run(Function() leiter.Form.lstuser.Contains("Erika")))
            leiter.Run(Sub()
                           leiter.Form.lst = LeitstelleTests.Load(New Date(2026, 12, 16, 8, 30, 0))
                           leiter.Form.refreshData()
                       End Sub)
            ' By the order shown in FormTests, the first panel is the "Testmap - Tag" tour.
            Dim panel = leiter.Run(Function() leiter.Form.FlowLayoutPanel1.Controls.Cast(Of User)().First())
            leiter.Run(Sub()
                           panel.txt_username.Items.Add("Erika")
                           panel.txt_username.Text = "Erika"
                           ' Worked example: the line break in this comment arrives at the server
                           ' as one space, "Umleitung Baustelle".
                           panel.txt_bemerkung.Text = "Umleitung" & vbCrLf & "Baustelle"
                           panel.sendData()
                       End Sub)
            ' Printed checks the server's output for the command it received.
            ServerHost.WaitFor(Function() ServerHost.Printed("/setuserduty Erika;Testmap - Tag"))
            ServerHost.WaitFor(Function() ServerHost.Printed("/setuserinfo Erika;Umleitung Baustelle"))
            ServerHost.Console("/usrlstlogout Erika")
            ' The state is read on the UI thread. After the logout it must become Unfall, and the
            ' user gets " DISCONN" appended.
            ServerHost.WaitFor(Function() leiter.Run(Function() panel.duty.state = state.Unfall))
            Assert.Equal("Erika DISCONN", panel.duty.user)
        End Using
    End Sub

    <Fact>
    Public Sub Admin_ManagesUsersAndRestartsTheServer()
        Using leiter As New FormHost()
            leiter.Connect("leiter", "leiter123")
            leiter.CallPrivate("UserverwaltungToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ' The entries have the form "name;auth", as the waits below compare.
            Dim list = Function() leiter.Run(Function() leiter.Form.userverwaltung.ListBox1.Items.Cast(Of String)().ToArray())
            ServerHost.WaitFor(Function() list().Contains("dispo;1"))
            leiter.Run(Sub()
                           leiter.Form.userverwaltung.ListBox1.SelectedItem = "dispo;1"
                           ' Each change is waited for in the list before the next, so the second
                           ' change starts from the first one's result.
                           leiter.Form.userverwaltung.changeAuth("0")
                       End Sub)
            ServerHost.WaitFor(Function() list().Contains("dispo;0"))
            leiter.Run(Sub()
                           leiter.Form.userverwaltung.ListBox1.SelectedItem = "dispo;0"
                           leiter.Form.userverwaltung.changeAuth("1")
                       End Sub)
            ServerHost.WaitFor(Function() list().Contains("dispo;1"))
            ' restart: the client is told, drops the connection and logs in again at the server of its settings
            Global.ELROREX.SR_Leitstelle.Client.My.MySettings.Default.serverurl = "server.example"
            leiter.CallPrivate("ServerNeustartenToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            ServerHost.WaitFor(Function() leiter.Messages().Contains("Server wird neugestartet ..."))
            ' Messages still hold the first success line from Connect, so a count of 2 marks the
            ' second login.
            ServerHost.WaitFor(Function() leiter.Messages().Count(Function(m) m = "Verbindung erfolgreich hergestellt.") = 2)
        End Using
    End Sub
End Class
