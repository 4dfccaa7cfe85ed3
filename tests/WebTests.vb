' Update check, music request and incident report against the stand-in web server.
<Collection("Server")>
Public Class WebTests
    <Fact>
    Public Sub MusicRequest_IsSent()
        Using host As New FormHost()
            host.Run(Sub()
                         host.Form.username = "leiter"
                         host.Form.txt_interpret.Text = "Kraftwerk"
                         host.Form.txt_titel.Text = "Autobahn"
                     End Sub)
            host.ClosingDialogs("cmd_musikwunsch_send_Click", Nothing, EventArgs.Empty)
            Assert.True(ServerHost.Printed("Musikwunsch: nick=leiter, interpret=Kraftwerk, title=Autobahn"))
            ' sent: the fields are emptied
            Assert.Equal("", host.Run(Function() host.Form.txt_interpret.Text))
        End Using
    End Sub

    <Fact>
    Public Sub IncidentReport_WithoutTypeIsRefused()
        Using host As New FormHost()
            host.Run(Sub()
                         host.Form.username = "leiter"
                         host.Form.txt_meldung_lst.SelectedIndex = 0
                         host.Form.txt_meld_nachr.Text = "Bus liegengeblieben"
                     End Sub)
            host.ClosingDialogs("cmd_meldung_send_Click", Nothing, EventArgs.Empty)
            Assert.True(ServerHost.Printed("Meldung abgelehnt, Feld fehlt: type"))
            ' not sent: the message stays
            Assert.Equal("Bus liegengeblieben", host.Run(Function() host.Form.txt_meld_nachr.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Start_ChecksForUpdatesAndShowsTheChangelogOnce()
        Dim version = Path.Combine(ServerHost.Folder, "www", "Programme", "LANDANIX Leitstelle", "version.txt")
        Global.ELROREX.SR_Leitstelle.Client.My.MySettings.Default.omsipath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Global.ELROREX.SR_Leitstelle.Client.My.MySettings.Default.changelogversion = 201601023
        Using host As New FormHost()
            ' published version older than this one: BETA marker; the changelog of the new version
            File.WriteAllText(version, "201601022")
            Assert.Equal({"Form", "Login"}, host.ClosingDialogs("Form1_Load", host.Form, EventArgs.Empty).ToArray())
            Assert.True(host.Run(Function() host.Form.BETAVersionToolStripMenuItem.Available))
            Assert.Equal("Versionsnummer: 201601031", host.Run(Function() host.Form.VersionsnummerToolStripMenuItem.Text))
            Assert.Equal(201601031, Global.ELROREX.SR_Leitstelle.Client.My.MySettings.Default.changelogversion)
            ' back to the release version: the updater is fetched, its signature cannot be checked
            Assert.Equal({"MessageBoxForm"}, host.ClosingDialogs("ZurückZurAktuellenReleaseVersionToolStripMenuItem_Click", Nothing, EventArgs.Empty).ToArray())
            Assert.True(ServerHost.Printed("/Programme/LANDANIX Leitstelle/Update.exe.sig -> 200"))
        End Using
        Using host As New FormHost()
            ' same version: no message and no changelog, only the login
            File.WriteAllText(version, "201601031")
            Assert.Equal({"Login"}, host.ClosingDialogs("Form1_Load", host.Form, EventArgs.Empty).ToArray())
            Assert.False(host.Run(Function() host.Form.BETAVersionToolStripMenuItem.Available))
            ' newer version: the updater is fetched, its signature cannot be checked
            File.WriteAllText(version, "201701011")
            Assert.Equal({"MessageBoxForm", "Login"}, host.ClosingDialogs("Form1_Load", host.Form, EventArgs.Empty).ToArray())
            Assert.True(ServerHost.Printed("/Programme/LANDANIX Leitstelle/Update.exe.sig -> 200"))
            ' the key that checks it is the program's own, not fetched
            Assert.False(ServerHost.Printed("PublicKey.xml"))
        End Using
    End Sub
End Class
