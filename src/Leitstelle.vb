''' <summary>
''' Loads a map's timetable folder into tours (Schicht), lines and holiday dates, and answers
''' timetable questions against a settable clock. The constructor reads Busstops.cfg, the parent
''' folder's Holidays.txt, each .ttp file as a line and each .ttl file as tours, then calls
''' refreshAllTimes, which moves every duty's departure onto the date of actTime. actTime is the
''' shared clock: realTime, changeTime and setStartTime each set its mode and then refresh all
''' departures, so later queries see the new time. Holidays keeps a reference back to this object to
''' read actTime.
''' </summary>
<Serializable> _
Public Class Leitstelle

    ''' <summary>
    ''' The constructor adds only tours with at least one duty, and refreshAllTimes and cleanup may
    ''' remove entries from this list.
    ''' </summary>
    Public schichten As New List(Of Schicht)
    Public lines As New List(Of line)
    Public mapname As String

    Public holidaydates As New List(Of Holidays)
    Public holiday As New List(Of Date)

    Sub New()

    End Sub

    Sub New(ByVal ttdatafolder As String)
        Dim busstops As New List(Of KeyValuePair(Of Integer, String))
        Dim i As Integer = 0
        Dim lines As String()
        ' Any failure here, such as a missing file or a [busstop] tag too close to the end, is
        ' swallowed, and the stops collected so far are kept.
        Try

            lines = My.Computer.FileSystem.ReadAllText(ttdatafolder + "\Busstops.cfg", System.Text.Encoding.GetEncoding(1250)).Split(vbNewLine)
            Do
                If lines(i).Contains("[busstop]") Then
                    ' In a [busstop] block, the line after the tag is the name and the third line
                    ' after it is the numeric id; that id becomes the key that [station_typ2]
                    ' entries in .ttp files look up.
                    busstops.Add(New KeyValuePair(Of Integer, String)(lines(i + 3).Trim(), lines(i + 1).Trim()))

                End If
                i += 1
            Loop While i < lines.Length - 1
        Catch
        End Try


        If My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetFullPath(ttdatafolder + "\..\Chrono")) Then
            MsgBox("Diese Map enthält Chrono-Daten. Möglicherweise werden die falschen Linien angezeigt. Falls es Probleme gibt, fordern sie bitte eine ORLST-Version vom Entwickler an.")
        End If

        ' Takes the second-to-last path segment, so a folder ending in \MapA\TTData gives MapA;
        ' with a trailing backslash it would give TTData.
        mapname = ttdatafolder.Split("\")(ttdatafolder.Split("\").Length - 2)
        ' Unlike Busstops.cfg, this read is not guarded, so a missing Holidays.txt makes the
        ' constructor throw.
        lines = My.Computer.FileSystem.ReadAllText(System.IO.Path.GetFullPath(ttdatafolder & "\..\Holidays.txt"), System.Text.Encoding.GetEncoding(1250)).Split(vbNewLine)
        i = 0
        Do Until i = lines.Length
            ' [holiday] is followed by one date written as eight digits (year, month, day);
            ' [holidays] is followed by a start date and an end date in the same form, and its
            ' extra s keeps it from matching this test.
            If lines(i).Contains("[holiday]") Then
                '  holiday

                holiday.Add(New Date(lines(i + 1).Trim().Substring(0, 4), lines(i + 1).Trim().Substring(4, 2), lines(i + 1).Trim().Substring(6, 2)))

            ElseIf lines(i).Contains("[holidays]") Then
                holidaydates.Add(New Holidays(lines(i + 1).Trim(), lines(i + 2).Trim(), Me))
            End If
            i += 1
        Loop

        For Each fil As String In My.Computer.FileSystem.GetFiles(ttdatafolder, FileIO.SearchOption.SearchTopLevelOnly, "*.ttp")
            Me.lines.Add(New line(fil, busstops, Me))

        Next

        For Each file As String In My.Computer.FileSystem.GetFiles(ttdatafolder, FileIO.SearchOption.SearchTopLevelOnly, "*.ttl")

            Dim tourLines As String() = My.Computer.FileSystem.ReadAllText(System.IO.Path.GetFullPath(file), System.Text.Encoding.GetEncoding(1250)).Split(vbNewLine)
            ' A .ttl file's tours are kept only if [userallowed] appears anywhere in the file,
            ' before or after its [newtour] blocks.
            Dim useful As Boolean = False
            Dim temporary As New List(Of Schicht)
            i = 0
            Do Until i = tourLines.Length

                If tourLines(i).Contains("[userallowed]") Then
                    useful = True
                ElseIf tourLines(i).Contains("[newtour]") Then
                    Dim s As Schicht = New Schicht(tourLines, i, System.IO.Path.GetFileNameWithoutExtension(file), Me)
                    If s.dutys.Count = 0 Then
                    Else
                        temporary.Add(s)
                    End If
                End If
                i += 1
            Loop
            If useful Then
                schichten.AddRange(temporary)
            End If


        Next
        refreshAllTimes()
    End Sub

    ''' <summary>
    ''' First drops every tour whose dutyid ends in [ND]. Then it puts each remaining tour's duties
    ''' on actTime's date plus their day offset, and calls addYesterdayDrive when the last duty
    ''' falls on a different day of the month.
    ''' </summary>
    Sub refreshAllTimes()
        Dim i As Integer = 0
        Dim temp As Schicht
        ' Loesche ersatzdienste 
        Do Until schichten.Count = i
            temp = schichten(i)
            ' The index advances only when nothing was removed, because Remove shifts the next
            ' tour into the current slot.
            If temp.dutyid.EndsWith("[ND]") Then
                schichten.Remove(temp)

            Else
                i += 1
            End If

        Loop

        i = 0
        Do Until schichten.Count = i

            temp = schichten(i)

            Dim maxOffset As Integer = temp.dutys(temp.dutys.Count - 1).dayoffset
            temp.did = -1
            For Each d As Duty In temp.dutys

                If temp.isNightDriveFromDayBefore = False Then



                    ' Keeps only the time of day and rebuilds the date from year 1, adding years,
                    ' then months, then days, so the day of the month is added last and carries
                    ' over correctly into the next month.
                    d.departure = New DateTime(1, 1, 1, d.departure.Hour, d.departure.Minute, d.departure.Second)

                    d.departure = d.departure.AddYears(actTime.Year - 1)
                    d.departure = d.departure.AddMonths(actTime.Month - 1)
                    d.departure = d.departure.AddDays(actTime.Day - 1 + d.dayoffset)

                    ' True when the tour's first duty starts at a later hour than now and its last
                    ' duty starts at an earlier hour than its first. For example, first 22:00,
                    ' last 01:00, actTime 02:00 and maxOffset 1 moves the day-0 duties back to
                    ' yesterday; later duties go back by twice their own offset.
                    If temp.dutys(0).departure.Hour > actTime.Hour And temp.dutys(temp.dutys.Count - 1).departure.Hour < temp.dutys(0).departure.Hour And d.dayoffset = 0 Then

                        d.departure = d.departure.AddDays(maxOffset * -1)

                    ElseIf temp.dutys(0).departure.Hour > actTime.Hour And temp.dutys(temp.dutys.Count - 1).departure.Hour < temp.dutys(0).departure.Hour Then

                        d.departure = d.departure.AddDays(d.dayoffset * -2)


                    End If
                End If

            Next

            If temp.dutys(temp.dutys.Count - 1).departure.Day = actTime.Day Then
            ElseIf temp.isNightDriveFromDayBefore = False Then
                temp.addYesterdayDrive()
            End If
            i += 1

        Loop

    End Sub



    ''' <summary>
    ''' For each duty at a given station that is not its line's terminus, the time is the duty's
    ''' departure plus the stop time stored for the station's first position. For example, 10:00
    ''' plus 7.5 gives 10:07:30. A station named twice in the list yields its entries twice.
    ''' </summary>
    Function getTimeTableFromStation(stations As List(Of String)) As List(Of departure)
        Dim dd As New List(Of departure)
        For Each l As Schicht In schichten
            For Each d As Duty In l.dutys
                For Each s As String In stations
                    If d.line.stations.Contains(s) And Not d.line.target = s Then
                        Try

                            dd.Add(New departure(d.departure.AddMinutes(d.line.getStopTime(d.line.stations.IndexOf(s))), d.line.c, d.line.target, l))
                        Catch

                        End Try
                    End If


                Next
            Next
        Next
        Return dd
    End Function

    Function getLineByOmsiInternal(ByVal omsiinternal As String) As line
        For Each l As line In lines
            If l.omsiinternal = omsiinternal Then
                Return l
            End If
        Next
        Return Nothing
    End Function

    Public ReadOnly Property isHolidayTime As Boolean
        Get
            For Each h As Holidays In holidaydates
                If h.isRightNow Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property wasHolidayTimeYesterday As Boolean
        Get
            For Each h As Holidays In holidaydates

                If h.wasYesterday Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property isHoliday As Boolean
        Get
            For Each h As Date In holiday
                If h.Year = actTime.Year And h.Month = actTime.Month And h.Day = actTime.Day Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property wasHolidayYesterday As Boolean
        Get
            For Each h As Date In holiday
                If h.Year = actTime.AddDays(-1).Year And h.Month = actTime.AddDays(-1).Month And h.Day = actTime.AddDays(-1).Day Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property


    Public ReadOnly Property actDutys As Integer
        Get
            Dim x As Integer = 0
            For Each sc As Schicht In schichten
                If sc.isActualDuty Then
                    x += 1
                End If

            Next
            Return x
        End Get
    End Property

    Sub cleanup()
        ' Walks a copy of the list so that removing tours does not break the enumeration; each
        ' tour has its user data removed, and tours whose realduty is false are dropped.
        For Each sc As Schicht In schichten.ToArray()
            sc.removeUserData()

            If sc.realduty = False Then
                schichten.Remove(sc)
            End If

        Next
    End Sub

    Public Structure departure
        Public Sub New(time As Date, line As String, dest As String, duty As Schicht)
            Me.time = time
            Me.line = line
            Me.destination = dest
            Me.duty = duty
        End Sub

        Public time As Date
        Public line As String
        Public destination As String
        Public duty As Schicht

        Public Overrides Function ToString() As String
            Return line & "->" & destination & "  " & time.ToString() & "  " & duty.ToString
        End Function

    End Structure

#Region "Zeit"
    ''' <summary>
    ''' Clock mode read by actTime: 0 is real time, 1 is real time shifted by timediff, and 2 holds
    ''' at starttime until the real clock passes it; any other value falls back to real time.
    ''' </summary>
    Friend timetype As Integer = 0
    Friend timediff As TimeSpan
    Private starttime As Date

    Sub realTime()
        timetype = 0
        refreshAllTimes()
    End Sub

    Sub changeTime(ByVal acttime As Date)
        ' The offset is taken at the moment of the call, so the shifted clock keeps running with
        ' real time afterwards.
        timediff = acttime - Now
        timetype = 1
        refreshAllTimes()
    End Sub

    Sub setStartTime(starttime As Date)
        Me.starttime = starttime
        timetype = 2
        refreshAllTimes()

    End Sub


    Public ReadOnly Property actTime As Date
        Get
            If timetype = 0 Then
                Return Date.Now
            ElseIf timetype = 1 Then
                Return Now.Add(timediff)
            ElseIf timetype = 2 Then
                If starttime > Now Then
                    Return starttime
                Else
                    Return Now
                End If
            Else
                Return Now
            End If
        End Get
    End Property

    ''' <summary>
    ''' Samples actDutys once a minute from starttime up to but excluding endtime, so 08:00 to 08:03
    ''' gives three samples, and at least one sample is taken. Each step runs a full refreshAllTimes
    ''' through changeTime, and afterwards the clock stays in mode 1 at the last sampled minute.
    ''' </summary>
    Function analyse(starttime As Date, endtime As Date) As List(Of KeyValuePair(Of Date, Integer))
        Dim di As New List(Of KeyValuePair(Of Date, Integer))
        Dim ac As Date = starttime
        Do
            changeTime(ac)
            di.Add(New KeyValuePair(Of Date, Integer)(ac, actDutys))
            ac = ac.AddMinutes(1)
        Loop While ac < endtime

        Return di
    End Function
#End Region

End Class

''' <summary>
''' A holiday range parsed from two eight-digit strings and checked against the owning Leitstelle's
''' actTime; both ends are exclusive, so the start and end days themselves do not count.
''' </summary>
<Serializable> _
Public Class Holidays
    Public Sub New(start As String, ende As String, lst As Leitstelle)
        startdate = New Date(start.Substring(0, 4), start.Substring(4, 2), start.Substring(6, 2))
        enddate = New Date(ende.Substring(0, 4), ende.Substring(4, 2), ende.Substring(6, 2))
        Me.lst = lst
    End Sub

    Public ReadOnly Property isRightNow
        Get
            If startdate < lst.actTime.Date And lst.actTime.Date < enddate Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property wasYesterday
        Get
            If startdate < lst.actTime.AddDays(-1).Date And lst.actTime.AddDays(-1).Date < enddate Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public startdate As Date
    Public enddate As Date

    Private lst As Leitstelle

    Public Overrides Function ToString() As String
        Return startdate.ToString() + "-" + enddate.ToString()
    End Function
End Class

''' <summary>
''' Reads only the program's own types and the lists, pairs, dates and times they hold from a
''' Leitstelle file; any other type ends the reading with a SerializationException.
''' </summary>
Public Class LeitstelleBinder
    Inherits Runtime.Serialization.SerializationBinder

    ''' <summary>
    ''' Returning Nothing lets the formatter resolve the type itself; types from this program's
    ''' assembly pass, matched by simple name only.
    ''' </summary>
    Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
        If New Reflection.AssemblyName(assemblyName).Name = GetType(Leitstelle).Assembly.GetName().Name Then Return Nothing
        Select Case typeName.Split("["c)(0)
            Case "System.Collections.Generic.List`1", "System.Collections.Generic.KeyValuePair`2", "System.DateTime", "System.TimeSpan"
                Return Nothing
        End Select
        Throw New Runtime.Serialization.SerializationException("Unerwarteter Typ in der Datei: " & typeName)
    End Function
End Class
