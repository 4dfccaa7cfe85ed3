''' <summary>
''' Holds a bus name and its list of number strings; addNumber appends a number only when it is
''' absent.
''' </summary>
Public Class Bus
    Public number As New List(Of String)
    Public name As String = ""

    Public Sub New(name As String)
        Me.name = name
    End Sub

    ''' <summary>
    ''' Linear scan, so duplicates are kept out only for numbers added through this method.
    ''' </summary>
    Public Sub addNumber(busnr As String)
        Dim already As Boolean = False
        For Each nr As String In number
            If nr = busnr Then
                already = True
                Exit For
            End If
        Next
        If Not already Then
            number.Add(busnr)
        End If
    End Sub
End Class
