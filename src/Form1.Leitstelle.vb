Imports MetroSuite
Imports System.ComponentModel
Imports System.Threading
Imports ELROREX.Drucker.Backend
Imports System.IO
Imports System.Net.Sockets
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports dotNetBase.Windows.Forms
Partial Public Class Form1
    Inherits MetroSuite.MetroForm

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim webc As New WebClient
        Try
            Dim newversion As String = webc.DownloadString("http://updates.example/Programme/LANDANIX Leitstelle/version.txt")
            Dim currentversion As String = My.Resources.internal_version

            If CInt(newversion) > CInt(currentversion) Then
                updateInstallieren(webc)
            ElseIf CInt(newversion) < CInt(currentversion) Then
                BETAVersionToolStripMenuItem.Visible = True
                VersionsnummerToolStripMenuItem.Text = "Versionsnummer: " & My.Resources.internal_version
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Überprüfen auf Updates: " & vbCrLf & vbCrLf & ex.Message)
        End Try

        If My.Settings.changelogversion = My.Resources.internal_version Then


        Else
            messageBoxEx.Show(Me, "Changelog", "Aktualisierung des Programmes auf Version " & My.Resources.Version, Changelog.getChangelog(My.Settings.changelogversion), MessageBoxButtons.OK, MessageBoxIcon.Information)
            My.Settings.changelogversion = My.Resources.internal_version
            My.Settings.Save()
        End If
        
        Me.Size = New Size(1071, 579)
        loadomsimaps()
        cmd_rein_raus.PerformClick()
        Verbinden()
        If My.Computer.FileSystem.FileExists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle\autosave.srlst")) Then
            If MsgBox("Es wurde ein Absturz festgestellt. Sollen Daten wiederhergestellt werden?", MsgBoxStyle.YesNo) = vbYes Then
                FlowLayoutPanel1.Controls.Clear()
                Dim filstream As FileStream
                Dim binaryformater As New BinaryFormatter With {.Binder = New LeitstelleBinder}
                filstream = New FileStream(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle\autosave.srlst"), FileMode.Open)
                lst = New Leitstelle
                Try
                    lst = binaryformater.Deserialize(filstream)
                    If client.Connected Then
                        streamw.WriteLine("/map " & lst.mapname)
                        streamw.Flush()
                    End If
                Catch ex As Serialization.SerializationException
                    MsgBox("Serialisierung: " & ex.Message)
                    lst = Nothing
                Catch ex As IO.IOException
                    MsgBox("Lesefehler: " & ex.Message)
                    lst = Nothing
                Finally
                    filstream.Close()
                End Try
                refreshData()
            End If
        End If
        GlassLabel1.Text = "LANDANIX Leitstellenverwaltung " & My.Resources.Version
        Me.ResizeRedraw = True
        tim_time.Start()
        tim_server.Start()
        tim_refresh.Start()
    End Sub
    Sub updateInstallieren(webc As WebClient)
        webc.DownloadFile("http://updates.example/Programme/LANDANIX Leitstelle/Update.exe", Application.StartupPath & "\Update.exe")
        If checkSignature(Application.StartupPath & "\Update.exe", webc.DownloadString("http://updates.example/Programme/LANDANIX Leitstelle/Update.exe.sig")) Then
            Process.Start(Application.StartupPath & "\Update.exe")
            End
        Else
            MsgBox("Es ist ein Update vorhanden, jedoch kann die Signatur des Updaters nicht geprüft werden.")
        End If
    End Sub
    Private Sub ZurückZurAktuellenReleaseVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZurückZurAktuellenReleaseVersionToolStripMenuItem.Click
        Try
            updateInstallieren(New WebClient)
        Catch ex As Exception
            MsgBox("Fehler beim Überprüfen auf Updates: " & vbCrLf & vbCrLf & ex.Message)
        End Try
    End Sub
    Sub showLoading()
        DotProgressbar1.Visible = True
        If keepApp.IsAlive Then keepApp.Abort()
        keepApp = New Thread(AddressOf keepAppAlive)
        keepApp.Start()
        Application.DoEvents()
    End Sub
    Sub closeLoading()
        DotProgressbar1.Visible = False
        keepApp.Abort()
        Application.DoEvents()
    End Sub
    Sub Notification(ByVal title As String, ByVal body As String, Optional ByVal icon As ToolTipIcon = ToolTipIcon.Info)
        ni_info.ShowBalloonTip(Integer.MaxValue, title, body, icon)
    End Sub
    Sub keepAppAlive()
        ' DoEvents from this thread would race the UI thread for Mono's one shared message queue.
        While True
            Thread.Sleep(50)
        End While
    End Sub
    Sub loadomsimaps()
        If My.Computer.FileSystem.DirectoryExists(My.Settings.omsipath & "\maps") Then
            For Each pin As String In My.Computer.FileSystem.GetDirectories(My.Settings.omsipath & "\maps", FileIO.SearchOption.SearchTopLevelOnly, "*")
                If My.Computer.FileSystem.DirectoryExists(pin & "\TTData") Then
                    Dim tscmd As ToolStripMenuItem = tscmd_ausOMSIMap.DropDownItems.Add(pin.Replace(My.Settings.omsipath & "\maps\", ""))
                    tscmd.Tag = pin
                    btnArrayMaps.Add(tscmd)
                    AddHandler tscmd.Click, AddressOf btnArrayMaps_Click
                End If
            Next
            If My.Computer.FileSystem.DirectoryExists(My.Settings.omsipath & "\Vehicles\MAN_SD202") Then
            For Each pin As String In My.Computer.FileSystem.GetFiles(My.Settings.omsipath & "\Vehicles\MAN_SD202\", FileIO.SearchOption.SearchTopLevelOnly, "*.hof")
                Dim tscmd As ToolStripMenuItem = DatenLadenToolStripMenuItem.DropDownItems.Add(pin.Replace(My.Settings.omsipath & "\Vehicles\MAN_SD202\", ""))
                tscmd.Tag = pin
                btnArrayHof.Add(tscmd)
                AddHandler tscmd.Click, AddressOf btnArrayHof_Click
            Next
            End If
        Else
            Dim frm As New FolderBrowserDialog
            With frm
                .Description = "Bitte den OMSI-Order auswählen."
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    My.Settings.omsipath = .SelectedPath
                    My.Settings.Save()
                    loadomsimaps()
                End If
            End With
        End If
    End Sub
    Private Sub btnArrayMaps_Click(ByVal sender As Object, ByVal e As EventArgs)
        showLoading()
        Dim tscmd As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        WouldYouLikeToSave()
        lst = New Leitstelle(tscmd.Tag & "\TTData")
        If client.Connected Then
            streamw.WriteLine("/map " & lst.mapname)
            streamw.Flush()
        End If
        oldcomplete = 0
        oldoccupied = 0
        If client.Connected Then
            streamw.WriteLine("/duty 0")
            streamw.Flush()
            streamw.WriteLine("/occupied 0")
            streamw.Flush()
        End If
        FlowLayoutPanel1.Controls.Clear()
        refreshData()
        closeLoading()
    End Sub
    Private Sub btnArrayHof_Click(ByVal sender As Object, ByVal e As EventArgs)
        showLoading()
        Dim tscmd As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        hof = New ELROREX.Drucker.Backend.Enterprise(My.Computer.FileSystem.ReadAllText(tscmd.Tag, System.Text.Encoding.GetEncoding(1250)).Split({vbCrLf}, StringSplitOptions.None))
        refresh_hof_data()
        closeLoading()
    End Sub
    Private Sub AusNeuenTTDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AusNeuenTTDataToolStripMenuItem.Click
        WouldYouLikeToSave()
        Dim fbd As New FolderBrowserDialog
        With fbd
            .Description = "Bitte den OMSI-Karten-Ordner auswählen"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not My.Computer.FileSystem.DirectoryExists(.SelectedPath & "\TTData") Then
                    MsgBox("Bitte einen OMSI-Karten-Ordner auswählen!")
                    Exit Sub
                End If
                lst = New Leitstelle(.SelectedPath & "\TTData")
                If client.Connected Then
                    streamw.WriteLine("/map " & lst.mapname)
                    streamw.Flush()
                End If
                refreshData()
            End If
        End With
    End Sub
    Sub refreshData()
        If lst Is Nothing Then
            Exit Sub
        End If
        showLoading()
        FlowLayoutPanel1.SuspendLayout()
        Do
            Try
                For Each ctrl As Control In FlowLayoutPanel1.Controls
                    Try
                        If TypeOf (ctrl) Is User Then

                        Else
                            ctrl.Dispose()
                        End If

                    Catch ex As Exception
                    End Try
                Next
            Catch
                Continue Do
            End Try
            Exit Do
        Loop

        For Each sch As Schicht In lst.schichten
            If sch.isActualDuty Then
                Dim exists As Boolean = False
                For Each usr As User In FlowLayoutPanel1.Controls
                    If usr.duty Is sch Then
                        exists = True
                        Exit For
                    End If
                Next
                Try
                    If Not exists Then
                        ' A panel without open trips disposes itself; Mono would add it without an ObjectDisposedException.
                        Dim panel As New User(sch, Me)
                        If Not panel.IsDisposed Then FlowLayoutPanel1.Controls.Add(panel)
                    End If
                Catch ex As ObjectDisposedException
                End Try
            End If
            Application.DoEvents()
        Next
        FlowLayoutPanel1.ResumeLayout()
        closeLoading()
    End Sub


    Private Sub tim_time_Tick(sender As Object, e As EventArgs) Handles tim_time.Tick
        If Not lst Is Nothing Then
            lbl_uhrzeit.Text = führendenull(lst.actTime.Day) & "." & führendenull(lst.actTime.Month) & "." & lst.actTime.Year.ToString.Substring(2) & " " & führendenull(lst.actTime.Hour) & ":" & führendenull(lst.actTime.Minute) & ":" & führendenull(lst.actTime.Second)
        Else
            lbl_uhrzeit.Text = führendenull(Now.Day) & "." & führendenull(Now.Month) & "." & Now.Year.ToString.Substring(2) & " " & führendenull(Now.Hour) & ":" & führendenull(Now.Minute) & ":" & führendenull(Now.Second)
        End If
        Try
            If client.Connected = True Then
                VerbindenToolStripMenuItem.Enabled = False
                AusloggenToolStripMenuItem.Enabled = True
                cmd_rein_raus.Visible = True
            Else
                VerbindenToolStripMenuItem.Enabled = True
                AusloggenToolStripMenuItem.Enabled = False
                cmd_rein_raus.Visible = False
                Panel1.Width = 0
            End If
        Catch
            VerbindenToolStripMenuItem.Enabled = True
            AusloggenToolStripMenuItem.Enabled = False
            cmd_rein_raus.Visible = False
            Panel1.Width = 0
        End Try
        If Not lst Is Nothing Then
            For Each usr As User In FlowLayoutPanel1.Controls
                If usr.duty.state = state.nichtZugeteilt Then
                Else
                    If usr.ListView1.Items.Item(0).SubItems(3).Text = führendenull(lst.actTime.Hour) & ":" & führendenull(lst.actTime.Minute) Then
                        If lastdepartureinfo = führendenull(lst.actTime.Hour) & ":" & führendenull(lst.actTime.Minute) Then
                        Else
                            Notification("Abfahrt von User " & usr.txt_username.Text, "Linie " & usr.ListView1.Items.Item(0).SubItems(1).Text & " von " & usr.ListView1.Items.Item(0).SubItems(2).Text & " nach " & usr.ListView1.Items.Item(0).SubItems(4).Text, ToolTipIcon.Info)
                        End If
                    End If
                End If
            Next
            lastdepartureinfo = führendenull(lst.actTime.Hour) & ":" & führendenull(lst.actTime.Minute)
        End If
    End Sub
    Function führendenull(ByVal int As Integer) As String
        If int < 10 Then
            Return "0" & int.ToString
        Else
            Return int.ToString
        End If
    End Function


    Private Sub tim_refresh_Tick(sender As Object, e As EventArgs) Handles tim_refresh.Tick
        refreshData()
        If lst IsNot Nothing Then
            Dim filstream As FileStream
            Dim binaryformater As New BinaryFormatter
            If Not My.Computer.FileSystem.DirectoryExists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle")) Then
                My.Computer.FileSystem.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle"))
            End If
            filstream = New FileStream(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle\autosave.srlst"), FileMode.Create)
            binaryformater.Serialize(filstream, lst)
            filstream.Close()
        End If
    End Sub


    Private Sub EinsatzschichtHinzufügenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinsatzschichtHinzufügenToolStripMenuItem.Click
        If lst Is Nothing Then MsgBox("Bitte zuerst eine Leitstelle laden.") : Exit Sub
        Dim sch As New Schicht
        sch.dutyid = InputBox("Bitte benennen Sie die neue Schicht.")
        If sch.dutyid = "" Then Exit Sub
        sch.drivingdays = New DrivingDay(1023)
        sch.lst = lst
        sch.state = state.nichtZugeteilt
        Dim dlg As New AddNewDrive(lst, sch)
        dlg.ShowDialog()
        lst.schichten.Add(sch)
        refreshData()
    End Sub

    Private WithEvents hof As ELROREX.Drucker.Backend.Enterprise

    Private Sub refresh_hof_data()
        tscmd_targetcodes.DropDownItems.Clear()
        Dim se As New List(Of String)
        For Each pin As Destination In hof.destinations
            se.Add(pin.destination_intern & " - " & pin.targetcode)
        Next
        se.Sort()
        For Each pin As String In se
            tscmd_targetcodes.DropDownItems.Add(pin)
        Next

        tscmd_lines.DropDownItems.Clear()
        For Each pin As String In hof.getLines
            Dim t As ToolStripMenuItem = tscmd_lines.DropDownItems.Add(pin)
            For Each circ In hof.getCircByLine(pin)
                Dim cc As ToolStripMenuItem = t.DropDownItems.Add(circ.circulation & " -> " & circ.destination.destination_intern & "(" & circ.destination.targetcode & ")")
                For Each lst As linestation In circ.way
                    cc.DropDownItems.Add(lst.station.city & " " & lst.station.station & " " & lst.busstieg)
                Next
            Next
        Next
    End Sub

    Private Sub AusAktuellenDatenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AusAktuellenDatenToolStripMenuItem.Click
        If lst Is Nothing Then MsgBox("Bitte zuerst eine Leitstelle laden.") : Exit Sub
        WouldYouLikeToSave()
        lst.cleanup()
        If client.Connected Then
            streamw.WriteLine("/map " & lst.mapname)
            streamw.Flush()
        End If
    End Sub
    Sub WouldYouLikeToSave()
        If Not lst Is Nothing Then
            If MsgBox("Möchten sie die geladene Leitstelle speichern?", MsgBoxStyle.YesNo) = vbYes Then
                tscmd_ls_save.PerformClick()
            End If
        End If
    End Sub
    Private Sub tscmd_ls_save_Click(sender As Object, e As EventArgs) Handles tscmd_ls_save.Click
        Dim dialog As New SaveFileDialog
        With dialog
            .Title = "Dateiname auswählen"
            .Filter = "RensaZo Leitstelle|*.srlst"
            Dim f As DialogResult
            f = .ShowDialog()
            If f = Windows.Forms.DialogResult.OK Then
                Dim filstream As FileStream
                Dim binaryformater As New BinaryFormatter
                filstream = New FileStream(.FileName, FileMode.Create)
                binaryformater.Serialize(filstream, lst)
                filstream.Close()
            Else
                Exit Sub
            End If
        End With
        MsgBox("Erfolgreich abgespeichert.")


    End Sub

    Private Sub tscmd_ls_load_Click(sender As Object, e As EventArgs) Handles tscmd_ls_load.Click
        Dim dialog As New OpenFileDialog
        With dialog
            .Title = "Dateiname auswählen"
            .Filter = "RensaZo Leitstelle|*.srlst|Omsi Report Leitstelle|*.orlst"
            Dim f As DialogResult
            f = .ShowDialog()
            If f = Windows.Forms.DialogResult.OK Then
                FlowLayoutPanel1.Controls.Clear()
                Dim filstream As FileStream
                Dim binaryformater As New BinaryFormatter With {.Binder = New LeitstelleBinder}
                filstream = New FileStream(.FileName, FileMode.Open)
                Dim alt As Leitstelle = lst
                lst = New Leitstelle
                Try
                    lst = binaryformater.Deserialize(filstream)
                Catch ex As Serialization.SerializationException
                    MsgBox("Serialisierung: " & ex.Message)
                    lst = alt
                    refreshData()
                    Exit Sub
                Catch ex As IO.IOException
                    MsgBox("Lesefehler: " & ex.Message)
                    lst = alt
                    refreshData()
                    Exit Sub
                Finally
                    filstream.Close()
                End Try
            Else
                Exit Sub
            End If
        End With
        MsgBox("Erfolgreich geladen. Eine eventuell geladene hof-Datei muss neu geladen werden.")
        refreshData()
        If client.Connected Then
            streamw.WriteLine("/map " & lst.mapname)
            streamw.Flush()
        End If
    End Sub

    Private Sub cmd_change_all_to_general_Click(sender As Object, e As EventArgs) Handles ZeigeAlleInfosToolStripMenuItem.Click
        For Each usr As User In FlowLayoutPanel1.Controls
            usr.TabControl1.SelectedIndex = 0
        Next
    End Sub

    Private Sub cmd_change_all_to_Drives_Click(sender As Object, e As EventArgs) Handles ZeigeAlleFahrtenToolStripMenuItem.Click
        For Each usr As User In FlowLayoutPanel1.Controls
            usr.TabControl1.SelectedIndex = 1
        Next
    End Sub

    Private Sub ÜberToolStripMenuItem_Click(sender As Object, e As EventArgs)
        MsgBox("ELROREX Leitstellenverwaltung " & My.Resources.Version & vbCrLf & "programmiert von: Max Mustermann (mmuster)" & vbCrLf & "für RensaZo" & vbCrLf & vbCrLf & "Dieses Programm verwendet folgende Libarys:" & vbCrLf & "ELROREX Drucker-Objekte" & vbCrLf & ".NETBase Windows Forms" & vbCrLf & vbCrLf & "Mit freundlicher Hilfe von Beispielhelfer", MsgBoxStyle.Information)
    End Sub
    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then
            If maxi = False Then
                maxi = True
                Me.Size = New Size(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

                cmd_datei.Location = New Point(9, 6)
                cmd_hof_functions.Location = New Point(103, 6)
                cmd_lst.Location = New Point(197, 6)
                GlassLabel1.Location = New Point(((Me.Width - 422 - 110) - GlassLabel1.Width) / 2 + 422, 6)
                lbl_uhrzeit.Location = New Point(286, 6)
                MetroControlBox1.Location = New Point(Me.Size.Width - MetroControlBox1.Size.Width, 6)
                DotProgressbar1.Location = New Point(5, 27)


                maxi = False
            End If
        ElseIf Me.WindowState = FormWindowState.Normal Then
            cmd_datei.Location = New Point(6, 0)
            cmd_hof_functions.Location = New Point(100, 0)
            cmd_lst.Location = New Point(194, 0)
            GlassLabel1.Location = New Point(((Me.Width - 422 - 110) - GlassLabel1.Width) / 2 + 422, 0)
            lbl_uhrzeit.Location = New Point(283, 0)
            MetroControlBox1.Location = New Point(Me.Size.Width - MetroControlBox1.Size.Width, 0)
            DotProgressbar1.Location = New Point(5, 21)
        End If
        Me.Invalidate()


    End Sub

    Private Sub AllNCAButtons_MouseDown(sender As Object, e As MouseEventArgs) Handles cmd_datei.MouseDown, cmd_hof_functions.MouseDown, cmd_lst.MouseDown
        sender.Image = My.Resources.clicked
    End Sub

    Private Sub AllNCAButtons_MouseEnter(sender As Object, e As EventArgs) Handles cmd_datei.MouseEnter, cmd_hof_functions.MouseEnter, cmd_lst.MouseEnter
        sender.Image = My.Resources.hover
    End Sub


End Class
