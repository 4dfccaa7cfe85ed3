' Stand-in for the library ELROREX.Drucker.Backend, which no registry serves: only the members
' this program uses. DotProgressbar is a running-dots busy indicator. Enterprise reads a vehicle's
' .hof file from its lines; it reads these blocks and skips everything else:
'   [addterminus_list]       targetcode, destination name
'   [addbusstop]             stop name, city, station, platform (Steig)
'   [infosystem_trip]        line, circulation, targetcode; followed by
'   [infosystem_busstop_list] number of stops, then one stop name a line
Imports System.Windows.Forms

Namespace ELROREX.Drucker.Backend

    Public Class DotProgressbar
        Inherits Control

        Private WithEvents timer As New Timer With {.Interval = 80}
        Private position As Integer

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            timer.Enabled = Visible
        End Sub

        Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
            position = (position + 4) Mod Math.Max(1, Width)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Using b As New SolidBrush(ForeColor)
                For i As Integer = 0 To 4
                    e.Graphics.FillEllipse(b, (position + i * 12) Mod Math.Max(1, Width), 1, Height - 2, Height - 2)
                Next
            End Using
        End Sub
    End Class

    Public Class Destination
        Public destination_intern As String
        Public targetcode As String
    End Class

    Public Class Station
        Public city As String
        Public station As String
    End Class

    Public Class linestation
        Public station As Station
        Public busstieg As String
    End Class

    Public Class Circulation
        Public line As String
        Public circulation As String
        Public destination As Destination
        Public way As New List(Of linestation)
    End Class

    Public Class Enterprise
        Public destinations As New List(Of Destination)
        Private stops As New Dictionary(Of String, linestation)
        Private trips As New List(Of Circulation)

        Public Sub New(lines As String())
            For i As Integer = 0 To lines.Length - 1
                Select Case lines(i).Trim()
                    Case "[addterminus_list]"
                        destinations.Add(New Destination With {.targetcode = lines(i + 1).Trim(), .destination_intern = lines(i + 2).Trim()})
                    Case "[addbusstop]"
                        stops(lines(i + 1).Trim()) = New linestation With {.station = New Station With {.city = lines(i + 2).Trim(), .station = lines(i + 3).Trim()}, .busstieg = lines(i + 4).Trim()}
                    Case "[infosystem_trip]"
                        Dim code As String = lines(i + 3).Trim()
                        trips.Add(New Circulation With {.line = lines(i + 1).Trim(), .circulation = lines(i + 2).Trim(),
                                  .destination = If(destinations.Find(Function(d) d.targetcode = code), New Destination With {.targetcode = code, .destination_intern = ""})})
                    Case "[infosystem_busstop_list]"
                        For j As Integer = 1 To CInt(lines(i + 1).Trim())
                            Dim name As String = lines(i + 1 + j).Trim()
                            trips(trips.Count - 1).way.Add(If(stops.ContainsKey(name), stops(name), New linestation With {.station = New Station With {.city = "", .station = name}, .busstieg = ""}))
                        Next
                End Select
            Next
        End Sub

        Public Function getLines() As List(Of String)
            Dim result As New List(Of String)
            For Each t As Circulation In trips
                If Not result.Contains(t.line) Then result.Add(t.line)
            Next
            Return result
        End Function

        Public Function getCircByLine(line As String) As List(Of Circulation)
            Return trips.FindAll(Function(t) t.line = line)
        End Function
    End Class

End Namespace
