' Duty rosters read from the timetable folder under data/ (job 2) and the rules they rest on.
Public Class LeitstelleTests
    Private Shared ReadOnly TTData As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "maps", "Testmap") & "\TTData"

    Private Shared Function Load(at As Date) As Leitstelle
        Dim lst As New Leitstelle(TTData)
        lst.setStartTime(at)
        Return lst
    End Function

    Private Shared Function Active(lst As Leitstelle) As List(Of String)
        Dim ids As New List(Of String)
        For Each s As Schicht In lst.schichten
            If s.isActualDuty Then ids.Add(s.dutyid)
        Next
        Return ids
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
        Assert.Equal({"Testmap - Tag", "Testmap - Werktag"}, Active(lst).ToArray())
        Dim tag As Schicht = lst.schichten.Find(Function(s) s.dutyid = "Testmap - Tag")
        ' each trip runs for the time of its own profile
        Assert.Equal(TimeSpan.FromMinutes(30), tag.dutys(0).time)
        Assert.Equal(TimeSpan.FromMinutes(40), tag.dutys(1).time)
        Assert.Equal(New Date(2026, 12, 16, 10, 0, 0), tag.dutys(1).departure)
        Assert.Equal(1, tag.getActDriveID())
    End Sub
End Class
