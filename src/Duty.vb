''' <summary>
''' One trip of a Schicht: its line, departure and running time, and whether it has been done.
''' </summary>
<Serializable>
Public Class Duty
    Public line As line
    Public departure As Date
    Public dayoffset As Integer
    Public time As TimeSpan
    Public done As Boolean = False

    ''' <summary>
    ''' profile is the number of the line's [profile], whose running time the trip takes.
    ''' </summary>
    Sub New(ByVal line As line, ByVal departure As Date, ByVal dayoffset As Integer, ByVal profile As Integer)
        Me.New(line, departure, dayoffset, line.duration(profile))
    End Sub

    Sub New(ByVal line As line, ByVal departure As Date, ByVal dayoffset As Integer, ByVal time As TimeSpan)
        Me.line = line
        Me.departure = departure
        Me.dayoffset = dayoffset
        Me.time = time
    End Sub
End Class
