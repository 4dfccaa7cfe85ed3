''' <summary>
''' saves the class for a duty of OMSI
''' </summary>
<Serializable>
Public Class Schicht
    Implements IComparable

    Public lst As Leitstelle

    ''' <summary>
    ''' saves the duty number (ID) of the Schicht
    ''' </summary>
    Public dutyid As String = ""

    ''' <summary>
    ''' Liste mit allen Touren der OMSI Schicht
    ''' </summary>
    Public dutys As New List(Of Duty)

    ''' <summary>
    ''' bool if it is a real duty (not under user control)
    ''' </summary>
    Public realduty As Boolean = False
    ''' <summary>
    ''' saves the information about the driving days
    ''' </summary>
    Public drivingdays As DrivingDay

    ''' <summary>
    ''' saves the actual drive as id
    ''' </summary>
    Public did As Integer = -1
    Public ti As Integer = 0
    ''' <summary>
    ''' bool if this is drive is started two days before (in the night) this situation is saved as 1 drive with 2 days
    ''' </summary>
    Public isNightDriveFromDayBefore As Boolean = False
    ''' <summary>
    ''' saves the name of the user which has "taken" this drive
    ''' </summary>
    Public user As String
    ''' <summary>
    ''' saves the omsi-code of the bus which is assigned to this drive
    ''' </summary>
    Public bus As String
    ''' <summary>
    ''' saves a user comment for the drive
    ''' </summary>
    Public comment As String = "Aktuell keine Vorkommnisse"
    Public vehiclenumber As String
    Public state As state = state.nichtZugeteilt
    Public eingeklappt As Boolean = True
    Private errorlist As String = ""

    ''' <summary>
    ''' Orders duties by vehiclenumber as a string, so "10" sorts before "9". Any object that is
    ''' not a Schicht compares as equal.
    ''' </summary>
    Public Function CompareTo(o As [Object]) As Integer Implements IComparable.CompareTo
        If Not (TypeOf o Is Schicht) Then
            Return 0
        End If

        Dim that As Schicht = DirectCast(o, Schicht)

        If that.vehiclenumber > vehiclenumber Then
            Return -1
        Else
            If that.vehiclenumber < vehiclenumber Then
                Return 1
            End If
        End If

        Return 0
    End Function
    Public Overrides Function ToString() As String
        Return dutyid & "-" & realduty
    End Function

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Caches the index of the first trip departing after actTime. When no trip is left, it
    ''' returns -1 without caching, so the next call searches again.
    ''' </summary>
    Public Function getActDriveID() As Integer
        If did = -1 Then
            For Each dut In dutys
                If dut.departure > lst.actTime Then
                    did = dutys.IndexOf(dut)
                    Return dutys.IndexOf(dut)
                End If
            Next
            Return -1
        Else
            Return did
        End If
    End Function
    ''' <summary>
    ''' Reads one duty starting at startindex. The first "[newtour]" takes its name from the
    ''' next line and its flags from three lines on. A second "[newtour]" ends this duty. Each
    ''' "[addtrip]" reads the line at +1, an integer at +2 and the departure in minutes at +3.
    ''' </summary>
    Sub New(data() As String, startindex As Integer, nameOfGroup As String, lst As Leitstelle)

        Me.lst = lst
        Dim i As Integer = startindex
        While True
            If i = data.Length Then
                Exit While
            End If

            If data(i).Contains("[newtour]") Then
                If dutyid = "" Then
                    dutyid = nameOfGroup & " - " & data(i + 1).Trim
                    drivingdays = New DrivingDay(CInt(data(i + 3).Trim))
                    i = i + 3
                Else
                    Exit While
                End If
            ElseIf data(i).Contains("[addtrip]") Then
                ' Val reads the decimal point whatever the culture.
                Dim time As Double = Val(data(i + 3).Trim)
                Dim dayoffset As Integer = 0
                ' Minutes of 1440 or more belong to the next day. For example, 1500 gives
                ' 01:00 on 2 January of year 1, with dayoffset 1.
                If time >= 1440 Then
                    dayoffset = 1
                End If
                Dim tempLine As line = lst.getLineByOmsiInternal(data(i + 1).Trim)
                ' Trips whose line is unknown are skipped, not added. Their names are
                ' collected and shown together in one message after parsing ends.
                If (Not tempLine Is Nothing) Then
                    dutys.Add(New Duty(tempLine, New DateTime(1, 1, 1, 0, 0, 0).AddMinutes(time), dayoffset, CInt(data(i + 2).Trim)))
                Else
                    If errorlist = "" Then
                        errorlist = "Konnte Linie " & data(i + 1).Trim & " nicht finden."
                    Else
                        errorlist = errorlist & vbNewLine & "Konnte Linie " & data(i + 1).Trim & " nicht finden."
                    End If
                End If
                i = i + 3
            Else
                i = i + 1
            End If

        End While

        If errorlist = "" Then
            ' keine besonderen Vorkommnisse
        Else
            MsgBox("Es sind Fehler bei der Schicht " & dutyid & " aufgetreten: " & vbCrLf & vbCrLf & errorlist)
        End If
        ' Only duties built from timetable text reach this point with realduty set. Copies set
        ' it on their own.
        realduty = True
    End Sub

    ''' <summary>
    ''' True only from one hour before the first departure until the last departure, and only if
    ''' the duty runs today. An empty trip list yields False.
    ''' </summary>
    Public ReadOnly Property isActualDuty()
        Get
            Try

                If dutys(0).departure.AddHours(-1) > lst.actTime Then
                    Return False
                ElseIf dutys(dutys.Count - 1).departure < lst.actTime Then
                    Return False
                Else
                    ' Clears the cached trip index so the next getActDriveID call searches
                    ' again from the current time.
                    did = -1
                    Return isTodayDrive()
                End If
            Catch ex As ArgumentOutOfRangeException
                Me.Finalize()
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' checks if the duty is driving today or not
    ''' </summary>
    Public Function isTodayDrive() As Boolean

        ' A night drive started on the previous day, so the season, the public holiday and the
        ' weekday are all taken from yesterday instead of today.
        If isNightDriveFromDayBefore Then
            ' The season check runs first, so a duty without a flag for the current season
            ' never runs, whatever the weekday.
            If lst.wasHolidayTimeYesterday Then
                If Not drivingdays.holidays Then Return False
            Else
                If Not drivingdays.school Then Return False
            End If

            ' A public holiday overrides the weekday flags: the duty runs only when feiert is
            ' set.
            If lst.wasHolidayYesterday And drivingdays.feiert Then
                Return True
            ElseIf lst.wasHolidayYesterday Then
                Return False
            End If

            If Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Monday And Me.drivingdays.mo = True Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Tuesday And Me.drivingdays.di Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Wednesday And Me.drivingdays.mi Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Thursday And Me.drivingdays.don Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Friday And Me.drivingdays.fr Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Saturday And Me.drivingdays.sa Then
                Return True
            ElseIf Me.lst.actTime.AddDays(-1).DayOfWeek = DayOfWeek.Sunday And Me.drivingdays.so Then
                Return True
            Else
                Return False
            End If
        Else
            If lst.isHolidayTime Then
                If Not drivingdays.holidays Then Return False
            Else
                If Not drivingdays.school Then Return False
            End If

            If lst.isHoliday And drivingdays.feiert Then
                Return True
            ElseIf lst.isHoliday Then
                Return False
            End If

            If Me.lst.actTime.DayOfWeek = DayOfWeek.Monday And Me.drivingdays.mo = True Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Tuesday And Me.drivingdays.di Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Wednesday And Me.drivingdays.mi Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Thursday And Me.drivingdays.don Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Friday And Me.drivingdays.fr Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Saturday And Me.drivingdays.sa Then
                Return True
            ElseIf Me.lst.actTime.DayOfWeek = DayOfWeek.Sunday And Me.drivingdays.so Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' removes the userdata from the duty
    ''' </summary>
    Public Sub removeUserData()
        user = ""
        bus = ""
        comment = ""
    End Sub

    ''' <summary>
    ''' Adds a copy of this duty to lst.schichten, dated as if it had started yesterday. The
    ''' copy is marked as a night drive, so isTodayDrive checks it against yesterday's flags.
    ''' </summary>
    Public Sub addYesterdayDrive()
        Dim s As New Schicht
        With s
            .lst = lst
            .bus = ""
            .comment = ""
            ' Shares the same DrivingDay instance as this duty, so changing a flag on one also
            ' changes it on the copy.
            .drivingdays = drivingdays
            .dutyid = Me.dutyid & "[ND]"
            .realduty = True
            .user = ""

            .state = state.nichtZugeteilt

            For Each dut In dutys
                .dutys.Add(New Duty(dut.line, dut.departure, dut.dayoffset, dut.time))
            Next

            For Each dut In .dutys
                dut.departure = New DateTime(1, 1, 1, dut.departure.Hour, dut.departure.Minute, dut.departure.Second)
                dut.departure = dut.departure.AddYears(lst.actTime.Year - 1)
                dut.departure = dut.departure.AddMonths(lst.actTime.Month - 1)
                ' Moves each trip onto the day before actTime, plus its dayoffset. For
                ' example, with actTime on 15 March, a 23:00 trip with offset 0 lands on 14
                ' March 23:00, and a 00:30 trip with offset 1 lands on 15 March 00:30. AddDays
                ' also handles the first day of a month by rolling back into the previous
                ' month.
                dut.departure = dut.departure.AddDays((lst.actTime.Day - 2) + dut.dayoffset)
            Next

            .isNightDriveFromDayBefore = True
        End With
        lst.schichten.Add(s)
    End Sub


    ''' <summary>
    ''' this function adds a copy of the duty as an EDrive (no real duty)
    ''' </summary>
    Public Sub convertToEDrive()
        Dim s As New Schicht
        With s
            .lst = lst
            .bus = ""
            .comment = ""
            .drivingdays = drivingdays
            .dutyid = InputBox("Bitte geben sie den Namen des Verstärkers ein ein", , dutyid)
            ' The copy is added as an extra trip, not a real duty, so it appears next to the
            ' original in lst.schichten.
            .realduty = False
            .user = ""
            .isNightDriveFromDayBefore = isNightDriveFromDayBefore
            .state = state.nichtZugeteilt

            ' Night drives are re-dated onto yesterday like in addYesterdayDrive. Other duties
            ' keep their departures unchanged.
            If isNightDriveFromDayBefore Then
                For Each dut In dutys
                    .dutys.Add(New Duty(dut.line, dut.departure, dut.dayoffset, dut.time))
                Next

                For Each dut In .dutys
                    dut.departure = New DateTime(1, 1, 1, dut.departure.Hour, dut.departure.Minute, dut.departure.Second)
                    dut.departure = dut.departure.AddYears(lst.actTime.Year - 1)
                    dut.departure = dut.departure.AddMonths(lst.actTime.Month - 1)
                    dut.departure = dut.departure.AddDays((lst.actTime.Day - 2) + dut.dayoffset)
                Next
            Else
                For Each dut In dutys
                    .dutys.Add(New Duty(dut.line, dut.departure, dut.dayoffset, dut.time))
                Next
            End If
        End With
        lst.schichten.Add(s)
    End Sub
End Class

''' <summary>
''' saves the driving days of an duty in OMSI
''' </summary>
<Serializable>
Public Class DrivingDay
    ''' <summary>
    ''' bool if the duty is driving in the Schulferien, Bit10
    ''' </summary>
    Public holidays As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving in the Schulzeit, Bit9
    ''' </summary>
    Public school As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on feiertagen, Bit8
    ''' </summary>
    Public feiert As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on monday, Bit1
    ''' </summary>
    Public mo As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on tuesday, Bit2
    ''' </summary>
    Public di As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on wensday, Bit3
    ''' </summary>
    Public mi As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on thurdsday, Bit4
    ''' </summary>
    Public don As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on friday, Bit5
    ''' </summary>
    Public fr As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on saturday, Bit6
    ''' </summary>
    Public sa As Boolean = False

    ''' <summary>
    ''' bool if the duty is driving on sunday, Bit7
    ''' </summary>
    Public so As Boolean = False

    ''' <summary>
    ''' crates the Drivingday 
    ''' </summary>
    ''' <param name="i">i input integer of the drivingbits, will vary between 0 and 1023</param>
    Sub New(i As Integer)

        ' Decodes the flag number by subtracting powers of two from the highest down, so each
        ' subtraction that stays non-negative sets one flag. For example, 640 = 512 + 128 sets
        ' holidays and feiert only, and 31 = 16 + 8 + 4 + 2 + 1 sets monday to friday. A
        ' negative input sets no flag.
        Dim s As Integer

        s = i - 512

        If Not s < 0 Then
            holidays = True
            i = s
        End If

        s = i - 256

        If Not s < 0 Then
            school = True
            i = s
        End If

        s = i - 128

        If Not s < 0 Then
            feiert = True
            i = s
        End If

        s = i - 64

        If Not s < 0 Then
            so = True
            i = s
        End If

        s = i - 32

        If Not s < 0 Then
            sa = True
            i = s
        End If

        s = i - 16

        If Not s < 0 Then
            fr = True
            i = s
        End If

        s = i - 8

        If Not s < 0 Then
            don = True
            i = s
        End If

        s = i - 4

        If Not s < 0 Then
            mi = True
            i = s
        End If

        s = i - 2

        If Not s < 0 Then
            di = True
            i = s
        End If

        s = i - 1

        If Not s < 0 Then
            mo = True
            i = s
        End If
    End Sub

    Public Sub moveOneRight()

    End Sub
End Class
