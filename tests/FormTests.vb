Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

' Form1 and its duty panels, on the timetable under data/.
Public Class FormTests
    ''' <summary>
    ''' Finds a non-public instance method by name through reflection and invokes it on the target.
    ''' FormHost uses it too, always on the UI thread. GetMethod returns Nothing for an unknown
    ''' name, so the call then fails with a NullReferenceException. An overloaded name makes
    ''' GetMethod throw AmbiguousMatchException. An exception thrown inside the invoked method comes
    ''' back wrapped in a TargetInvocationException.
    ''' </summary>
    Public Shared Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Builds a Form1 that is never shown, gives it a Leitstelle loaded at the given dispatch time,
    ''' and runs refreshData, so the duty panels exist before a test inspects them.
    ''' </summary>
    Private Shared Function Loaded(at As Date) As Form1
        Dim f As New Form1()
        f.lst = LeitstelleTests.Load(at)
        f.refreshData()
        Return f
    End Function

    Private Shared Function Panels(f As Form1) As List(Of User)
        ' Casts every control in FlowLayoutPanel1 to User, so any other kind of control there
        ' makes Cast throw InvalidCastException.
        Return f.FlowLayoutPanel1.Controls.Cast(Of User)().ToList()
    End Function

    <Fact>
    Public Sub DutyPanels_ShowTheOpenTripsAndFollowTheControls()
        Dim f = Loaded(New Date(2026, 12, 16, 8, 30, 0))
        Assert.Equal({"Testmap - Tag", "Testmap - Werktag"}, Panels(f).Select(Function(u) u.GroupBox1.Text).ToArray())
        ' Going by the group box titles checked above, the first panel is the "Testmap - Tag"
        ' tour.
        Dim u1 = Panels(f)(0)
        ' the trip after the dispatch time: line, from, departure, to, arrival (departure + profile time)
        Assert.Equal({"7", "Anger", "10:00", "Dorf", "10:40"}, u1.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text).ToArray())
        ' Changing the selection is enough to update the duty, with no separate save step, as the
        ' assertion on the next line shows.
        u1.ListBox1.SelectedIndex = 2
        Assert.Equal(state.Unterwegs, u1.duty.state)
        ' panels sort unassigned before assigned, the same from either side
        Assert.Equal({1, -1}, {u1.CompareTo(Panels(f)(1)), Panels(f)(1).CompareTo(u1)})
        ' The frame colour follows the state just set.
        Assert.Equal(Color.Lime, u1.GroupBox1.BackColor)
        ' The comment box writes through to duty.comment right away as well.
        u1.txt_bemerkung.Text = "Umleitung"
        Assert.Equal("Umleitung", u1.duty.comment)
        ' The handler is private, so it is reached by reflection. The panel's height afterwards is
        ' the only effect this test checks.
        CallPrivate(u1, "Button1_Click_1", u1.Button1, EventArgs.Empty)
        Assert.Equal(257, u1.Height)
        ' all panels at once
        f.ZeigeAlleFahrtenToolStripMenuItem.PerformClick()
        ' The menu command switches every panel to its second tab, index 1.
        Assert.All(Panels(f), Sub(u) Assert.Equal(1, u.TabControl1.SelectedIndex))
        f.AlleEinklappenToolStripMenuItem.PerformClick()
        ' After collapsing, each panel is 38 pixels tall.
        Assert.All(Panels(f), Sub(u) Assert.Equal(38, u.Height))
    End Sub

    <Fact>
    Public Sub NewDuty_GetsItsOwnPanelOnRefresh()
        Dim f = Loaded(New Date(2026, 12, 16, 8, 30, 0))
        ' an own duty whose only trip is done gets no panel
        Dim done As New Schicht With {.lst = f.lst, .dutyid = "Erledigt", .drivingdays = New DrivingDay(1023)}
        done.dutys.Add(New Duty(f.lst.lines(0), New Date(2026, 12, 16, 9, 0, 0), 0, 0) With {.done = True})
        f.lst.schichten.Add(done)
        Dim copy As New Schicht With {.lst = f.lst, .dutyid = "Verstärker", .drivingdays = New DrivingDay(1023)}
        ' Each trip is rebuilt as a new Duty, so the copy shares no Duty objects with tour 0.
        copy.dutys.AddRange(f.lst.schichten(0).dutys.Select(Function(d) New Duty(d.line, d.departure, d.dayoffset, d.time)))
        f.lst.schichten.Add(copy)
        ' The expected list keeps the order of lst.schichten and leaves out Erledigt, which was
        ' added before Verstärker.
        f.refreshData()
        Assert.Equal({"Testmap - Tag", "Testmap - Werktag", "Verstärker"}, Panels(f).Select(Function(u) u.duty.dutyid).ToArray())
    End Sub

    <Fact>
    Public Sub AddNewDrive_AddsATripOfALineOrOfAnOwnLine()
        Dim lst = LeitstelleTests.Load(New Date(2026, 12, 16, 8, 30, 0))
        Dim sch As New Schicht With {.lst = lst, .dutyid = "Einsatz", .drivingdays = New DrivingDay(1023)}
        ' The dialog gets the Leitstelle and the target Schicht; Button1_Click appends the new
        ' trip to sch.dutys.
        Dim dlg As New AddNewDrive(lst, sch)
        CallPrivate(dlg, "AddNewDrive_Load", dlg, EventArgs.Empty)
        ' The item is picked by the line's ToString text, so the list must hold entries equal to
        ' that string.
        dlg.ListBox1.SelectedItem = lst.getLineByOmsiInternal("A").ToString()
        dlg.dtp_departure.Value = New Date(2026, 12, 16, 9, 0, 0)
        CallPrivate(dlg, "Button1_Click", dlg.Button1, EventArgs.Empty)
        Assert.Equal("Dorf", sch.dutys(0).line.target)
        ' The 30 minutes come from line A's profile, the same value as tag.dutys(0) in
        ' LeitstelleTests.
        Assert.Equal(TimeSpan.FromMinutes(30), sch.dutys(0).time)
        Assert.Equal(0, sch.dutys(0).dayoffset)
        dlg = New AddNewDrive(lst, sch)
        dlg.ListBox1.SelectedItem = "Eigene Linie"
        dlg.txt_start.Text = "Depot"
        dlg.txt_ziel.Text = "Anger"
        ' Only the time part of this picker counts: 00:15 gives the 15-minute run time asserted
        ' below.
        dlg.dtp_dauer.Value = New Date(2026, 12, 16, 0, 15, 0)
        ' The trip before ends at 09:00 + 30 min = 09:30, and 09:45 is later, so the day offset
        ' stays 0.
        dlg.dtp_departure.Value = New Date(2026, 12, 16, 9, 45, 0)
        CallPrivate(dlg, "Button1_Click", dlg.Button1, EventArgs.Empty)
        Assert.Equal({"Depot", "Anger"}, sch.dutys(1).line.stations.ToArray())
        Assert.Equal(TimeSpan.FromMinutes(15), sch.dutys(1).time)
        ' it starts after the trip before it ended: the same day
        Assert.Equal(0, sch.dutys(1).dayoffset)
        ' it starts before the trip before it ended: the next day
        dlg = New AddNewDrive(lst, sch)
        dlg.ListBox1.SelectedItem = lst.getLineByOmsiInternal("A").ToString()
        ' The trip before ends at 09:45 + 15 min = 10:00, and 05:00 is earlier, so this trip falls
        ' on the next day.
        dlg.dtp_departure.Value = New Date(2026, 12, 16, 5, 0, 0)
        CallPrivate(dlg, "Button1_Click", dlg.Button1, EventArgs.Empty)
        Assert.Equal(1, sch.dutys(2).dayoffset)
    End Sub

    <Fact>
    Public Sub Autosave_WritesTheLeitstelleThatRecoveryReads()
        Dim f = Loaded(New Date(2026, 12, 16, 8, 30, 0))
        ' The driver name goes into the duty's user, which the saved copy must carry.
        Panels(f)(0).txt_username.Text = "Max"
        ' The autosave file sits in a fixed folder under the roaming application data folder.
        Dim file = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LANDANIX Leitstelle", "autosave.srlst")
        ' Invoking the refresh timer's tick handler directly is what writes the autosave file
        ' here.
        CallPrivate(f, "tim_refresh_Tick", f, EventArgs.Empty)
        Dim saved As Leitstelle
        Using s = IO.File.OpenRead(file)
            ' LeitstelleBinder decides which types the formatter may create. The forged file below
            ' has to be rejected by it.
            saved = New BinaryFormatter With {.Binder = New LeitstelleBinder}.Deserialize(s)
        End Using
        ' a file holding anything but a Leitstelle is not read
        Using s = IO.File.Create(file)
            ' Overwrites the autosave with a serialized StringBuilder, a type other than
            ' Leitstelle.
            Call New BinaryFormatter().Serialize(s, New Text.StringBuilder("Leitstelle"))
        End Using
        Using s = IO.File.OpenRead(file)
            Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() New BinaryFormatter With {.Binder = New LeitstelleBinder}.Deserialize(s))
        End Using
        ' Deleting the file before the remaining asserts means their failure does not leave it
        ' behind.
        IO.File.Delete(file)
        Assert.Equal(f.lst.mapname, saved.mapname)
        Assert.Equal("Max", saved.schichten(0).user)
        ' dutys(1) is the 40-minute trip, so its TimeSpan must survive the round trip unchanged.
        Assert.Equal(f.lst.schichten(0).dutys(1).time, saved.schichten(0).dutys(1).time)
    End Sub

    <Fact>
    Public Sub Analyse_CountsTheActiveDutiesEachMinute()
        Dim f = Loaded(New Date(2026, 12, 16, 8, 30, 0))
        Dim result = f.analyse(New Date(2026, 12, 16, 6, 58, 0), New Date(2026, 12, 16, 7, 1, 0))
        ' The end minute is excluded: from 06:58 to 07:01 gives three keys, one per minute.
        Assert.Equal({New Date(2026, 12, 16, 6, 58, 0), New Date(2026, 12, 16, 6, 59, 0), New Date(2026, 12, 16, 7, 0, 0)}, result.Select(Function(r) r.Key).ToArray())
        Assert.Equal({1, 1, 2}, result.Select(Function(r) r.Value).ToArray())
        ' the dispatch clock goes back to where it stood
        Assert.InRange((f.lst.actTime - New Date(2026, 12, 16, 8, 30, 0)).TotalMinutes, 0, 1)
    End Sub

    <Fact>
    Public Sub HofFile_FillsTargetCodesAndLines()
        Dim f As New Form1()
        ' The handler takes the .hof path from the Tag of the menu item that acts as sender.
        Dim item As New ToolStripMenuItem With {.Tag = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "Vehicles", "MAN_SD202", "Test.hof")}
        CallPrivate(f, "btnArrayHof_Click", item, EventArgs.Empty)
        Assert.Equal({"Anger - 2", "Dorf - 5"}, f.tscmd_targetcodes.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
        Dim line = DirectCast(f.tscmd_lines.DropDownItems(0), ToolStripMenuItem)
        Dim circ = DirectCast(line.DropDownItems(0), ToolStripMenuItem)
        Assert.Equal("7", line.Text)
        ' The 5 in "Dorf(5)" is Dorf's target code from the list above.
        Assert.Equal("01 -> Dorf(5)", circ.Text)
        Assert.Equal({"Teststadt Anger 1", "Teststadt Dorf 2"}, circ.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
        ' a second busy indicator ends the first one
        f.showLoading()
        ' keepApp is read after the first call, so the second call cannot replace the thread being
        ' checked.
        Dim first = DirectCast(f.GetType().GetField("keepApp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Threading.Thread)
        f.showLoading()
        f.closeLoading()
        ' Join returns False after 5 seconds, which fails the test instead of hanging it.
        Assert.True(first.Join(5000))
        ' a simulator folder without that vehicle still offers its maps
        Dim folder = Path.Combine(Path.GetTempPath(), "omsi-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(Path.Combine(folder, "maps", "Karte", "TTData"))
        ' loadomsimaps reads the simulator folder from this setting.
        Global.ELROREX.SR_Leitstelle.Client.My.MySettings.Default.omsipath = folder
        f.loadomsimaps()
        ' Only the end of the text is checked: the item ends with the map's folder name.
        Assert.EndsWith("Karte", f.tscmd_ausOMSIMap.DropDownItems(0).Text)
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub MenuButtons_SwapImagesAndSidePanelToggles()
        Dim f As New Form1()
        CallPrivate(f, "AllNCAButtons_MouseEnter", f.cmd_datei, EventArgs.Empty)
        ' Pixel (1,1) tells the hover image apart from the normal one: gray 100 on enter, 60 on
        ' leave.
        Assert.Equal(Color.FromArgb(100, 100, 100), DirectCast(f.cmd_datei.Image, Bitmap).GetPixel(1, 1))
        CallPrivate(f, "AllNCAButtons_MouseLeave", f.cmd_datei, EventArgs.Empty)
        Assert.Equal(Color.FromArgb(60, 60, 60), DirectCast(f.cmd_datei.Image, Bitmap).GetPixel(1, 1))
        Dim width = f.Panel1.Width
        CallPrivate(f, "cmd_rein_raus_Click", f.cmd_rein_raus, EventArgs.Empty)
        ' The button toggles the side panel between 0 and 400 pixels wide.
        Assert.Equal(If(width = 0, 400, 0), f.Panel1.Width)
        ' dragging the title label moves the window, here without user32: the offset in the form's coordinates
        CallPrivate(f.GlassLabel1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        CallPrivate(f.GlassLabel1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 6, 6, 0))
        ' Only the press point (5,5) enters the expected value. The form's top-left is placed at
        ' the mouse position minus the label's offset plus that point.
        Assert.Equal(Point.Subtract(Control.MousePosition, New Size(f.GlassLabel1.Left + 5, f.GlassLabel1.Top + 5)), f.Location)
    End Sub
End Class
