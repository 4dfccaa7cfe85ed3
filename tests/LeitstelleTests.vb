' Duty rosters read from the timetable folder under data/ and the rules they rest on:
' driving days, holidays, night tours, stop times and departures at a station.
Public Class LeitstelleTests
    Public Shared ReadOnly Map As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "maps", "Testmap")

    Public Shared Function Load(at As Date) As Leitstelle
        Dim lst As New Leitstelle(Map & "\TTData")
        lst.changeTime(at)
        Return lst
    End Function

    Public Shared Function Active(lst As Leitstelle) As String()
        Return lst.schichten.Where(Function(s) s.isActualDuty).Select(Function(s) s.dutyid).ToArray()
    End Function

    <Fact>
    Public Sub NewLeitstelle_ReadsLinesToursAndHolidays()
        ' Wednesday 2026-12-16 08:30
        Dim lst = Load(New Date(2026, 12, 16, 8, 30, 0))
        Assert.Equal("Testmap", lst.mapname.Split("/"c).Last())
        Dim a As line = lst.getLineByOmsiInternal("A")
        Assert.Equal({"Anger", "Brücke", "Dorf"}, a.stations.ToArray())
        Assert.Equal("7", a.c)
        Assert.Equal("Dorf", a.target)
        Assert.Equal(12.5, a.getStopTime(1))
        Assert.Equal({1}, a.nostop.ToArray())
        Assert.Equal({"Testmap - Tag", "Testmap - Werktag"}, Active(lst))
        Dim tag As Schicht = lst.schichten.Find(Function(s) s.dutyid = "Testmap - Tag")
        ' each trip runs for the time of its own profile
        Assert.Equal(TimeSpan.FromMinutes(30), tag.dutys(0).time)
        Assert.Equal(TimeSpan.FromMinutes(40), tag.dutys(1).time)
        Assert.Equal(New Date(2026, 12, 16, 10, 0, 0), tag.dutys(1).departure)
        Assert.Equal(1, tag.getActDriveID())
        ' a culture with a decimal point reads the same minutes
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Try
            Assert.Equal(12.5, Load(New Date(2026, 12, 16, 8, 30, 0)).getLineByOmsiInternal("A").getStopTime(1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub DrivingDays_DecodeTheFlagBits()
        Dim d As New DrivingDay(256 + 31)
        Assert.Equal({True, True, True, True, True, False, False, True, False, False},
                     {d.mo, d.di, d.mi, d.don, d.fr, d.sa, d.so, d.school, d.holidays, d.feiert})
        d = New DrivingDay(512 + 128 + 64)
        Assert.Equal({False, False, True, True, True, False}, {d.mo, d.sa, d.so, d.feiert, d.holidays, d.school})
    End Sub

    <Fact>
    Public Sub Holidays_SwitchSchoolAndHolidayTours()
        ' Friday 2026-12-25 is a [holiday]: only the tour that runs on holidays
        Assert.Equal({"Testmap - Feiertag"}, Active(Load(New Date(2026, 12, 25, 11, 30, 0))))
        Assert.Equal({"Testmap - Tag"}, Active(Load(New Date(2026, 12, 25, 8, 30, 0))))
        ' Wednesday 2026-08-05 lies in the [holidays] period: no school tour
        Assert.Equal({"Testmap - Tag"}, Active(Load(New Date(2026, 8, 5, 8, 30, 0))))
        ' the first and last day of the period count as school days
        Assert.Contains("Testmap - Werktag", Active(Load(New Date(2026, 7, 20, 8, 30, 0))))
    End Sub

    <Fact>
    Public Sub NightTour_AfterMidnightIsYesterdaysTour()
        ' Thursday 2026-12-17 00:15: the tour that started on Wednesday at 23:00
        Dim lst = Load(New Date(2026, 12, 17, 0, 15, 0))
        Assert.Equal({"Testmap - Nacht[ND]"}, Active(lst))
        Dim nd As Schicht = lst.schichten.Find(Function(s) s.dutyid = "Testmap - Nacht[ND]")
        Assert.Equal({New Date(2026, 12, 16, 23, 0, 0), New Date(2026, 12, 17, 0, 30, 0)}, nd.dutys.Select(Function(d) d.departure).ToArray())
        ' at 23:30 the same tour runs as today's
        lst = Load(New Date(2026, 12, 16, 23, 30, 0))
        Assert.Equal({"Testmap - Nacht"}, Active(lst))
    End Sub

    <Fact>
    Public Sub Departures_AtAStationAddTheStopTime()
        Dim lst = Load(New Date(2026, 12, 16, 6, 0, 0))
        Dim deps = lst.getTimeTableFromStation(New List(Of String) From {"Brücke"})
        Dim times = deps.Where(Function(d) d.duty.dutyid = "Testmap - Werktag").Select(Function(d) d.time).ToArray()
        Assert.Equal({New Date(2026, 12, 16, 7, 12, 30), New Date(2026, 12, 16, 9, 12, 30)}, times)
        ' nothing departs at the terminus
        Assert.Empty(lst.getTimeTableFromStation(New List(Of String) From {"Dorf"}))
    End Sub

    <Fact>
    Public Sub DispatchTime_ModesSetTheClock()
        Dim lst = Load(Now)
        lst.setStartTime(New Date(2030, 1, 1, 8, 0, 0))
        ' start time: stands still until the clock reaches it
        Assert.Equal(New Date(2030, 1, 1, 8, 0, 0), lst.actTime)
        ' in-game time: an offset to the clock, so it keeps running
        lst.changeTime(Now.AddHours(-2))
        Assert.InRange((Now.AddHours(-2) - lst.actTime).TotalSeconds, -1, 1)
        lst.realTime()
        Assert.InRange((Now - lst.actTime).TotalSeconds, -1, 1)
        ' a Leitstelle without tours takes a time as well
        Call New Leitstelle().changeTime(Now)
    End Sub
End Class
