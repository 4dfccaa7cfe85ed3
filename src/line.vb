''' <summary>
''' Holds one bus line read from a .ttp file: its destination, code, ordered station names, one
''' travel time per profile, and the first profile's stop times and non-stopping positions. The file
''' constructor scans tagged blocks and reads values at fixed offsets after each tag, while the
''' short constructor builds a two-station line coded E.
''' </summary>
<Serializable> _
Public Class line
    Public Overrides Function ToString() As String
        Return c + "->" + target + "(" + omsiinternal + ")"

    End Function
    Public lst As Leitstelle
    Public omsiinternal As String
    Public target As String

    Public c As String

    Public stations As New List(Of String)
    Public duration As New List(Of TimeSpan)

    Public stoptime As New List(Of KeyValuePair(Of Integer, Double))

    Public nostop As New List(Of Integer)
    Public realduty As Boolean = False

    ''' <summary>
    ''' Builds a line from first to last with one travel time; realduty stays False.
    ''' </summary>
    Sub New(ByVal first As String, ByVal last As String, ByVal duration As TimeSpan, lst As Leitstelle)
        c = "E"
        stations.Add(first)
        stations.Add(last)
        target = last
        Me.duration.Add(duration)
        Me.lst = lst
    End Sub

    Sub New(ByVal file As String, listofstations As List(Of KeyValuePair(Of Integer, String)), lst As Leitstelle)
        Me.lst = lst
        Dim lines As String() = My.Computer.FileSystem.ReadAllText(file, System.Text.Encoding.GetEncoding(1250)).Split(vbNewLine)
        Dim x As Integer = 0

        Do Until x = lines.Length

            If lines(x).Contains("[trip]") Then
                omsiinternal = System.IO.Path.GetFileNameWithoutExtension(file)
                target = lines(x + 2).Trim
                c = lines(x + 3).Trim
                x += 4
            ElseIf lines(x).Contains("[station]") Then
                stations.Add(lines(x + 3).Trim)
                x += 8
            ElseIf lines(x).Contains("[station_typ2]") Then

                ' Every bus stop whose id equals the next line is added, so an unknown id adds no
                ' station and shifts later positions.
                For Each stat As KeyValuePair(Of Integer, String) In listofstations
                    If stat.Key = lines(x + 1) Then

                        stations.Add(stat.Value)
                    End If
                Next
                x += 2
            ElseIf lines(x).Contains("[profile]") Then
                ' Val reads the decimal point whatever the culture.
                duration.Add(TimeSpan.FromMinutes(Val(lines(x + 2).Trim)))

                x += 2
            ElseIf lines(x).Contains("[profile_man_arr_time]") Or lines(x).Contains("[profile_man_dep_time]") Then
                ' stoptime
                If duration.Count = 1 Then
                    ' Kept only while exactly one [profile] has been read; the key is the station
                    ' position and the value is minutes.
                    stoptime.Add(New KeyValuePair(Of Integer, Double)(lines(x + 1).Trim, Val(lines(x + 2).Trim)))
                End If
                x += 2
            ElseIf lines(x).Contains("[profile_otherstopping]") Then
                If duration.Count = 1 And lines(x + 2).Trim() = "4" Then
                    nostop.Add(lines(x + 1))
                End If
                x += 2
            Else
                x += 1
            End If
        Loop
        ' Without a [trip] block, omsiinternal is Nothing, which equals "" here, so the file name
        ' is used.
        If omsiinternal = "" Then
            omsiinternal = System.IO.Path.GetFileNameWithoutExtension(file)
        End If
        realduty = True
    End Sub
    ''' <summary>
    ''' Returns the first stored stop time for position i, or 0, which leaves the departure time
    ''' unchanged.
    ''' </summary>
    Public Function getStopTime(ByVal i As Integer) As Double
        For Each kvp As KeyValuePair(Of Integer, Double) In stoptime
            If kvp.Key = i Then
                Return kvp.Value
            End If
        Next
        Return 0
    End Function
End Class
