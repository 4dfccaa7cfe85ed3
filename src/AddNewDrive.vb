''' <summary>
''' Dialog that appends one trip to a shift. The constructor lists each line of the Leitstelle plus
''' a custom entry. The selection handler either fills start, destination and duration from the
''' chosen line or unlocks them for typing. The button builds a Duty from the chosen line or the
''' typed fields, takes its day offset from the shift's last trip, appends it and closes the form.
''' </summary>
Public Class AddNewDrive
    Dim lst As Leitstelle
    Dim duty As Schicht
    ''' <summary>
    ''' Line chosen in the list; Nothing means the custom entry is active, so Button1 builds a new
    ''' line from the text fields instead.
    ''' </summary>
    Dim selline As line
    Public Sub New(lst As Leitstelle, duty As Schicht)



        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        For Each line As line In lst.lines
            ListBox1.Items.Add(line.ToString)
        Next
        ' Added last, after all line entries; the selection handler recognises it by this exact
        ' text.
        ListBox1.Items.Add("Eigene Linie")
        Me.lst = lst
        Me.duty = duty
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem = "Eigene Linie" Then
            txt_start.ReadOnly = False
            txt_ziel.ReadOnly = False
            dtp_dauer.Enabled = True
            txt_start.Text = ""
            txt_ziel.Text = ""
            dtp_dauer.Value = New Date(lst.actTime.Year, lst.actTime.Month, lst.actTime.Day, 0, 0, 0)
            selline = Nothing
        Else
            Try
                txt_start.ReadOnly = True
                txt_ziel.ReadOnly = True
                dtp_dauer.Enabled = False
                ' Uses the text between the first "(" and the next ")" of the entry as the lookup
                ' key; an entry without brackets throws, and the empty Catch leaves the fields as
                ' far as they were already set.
                selline = lst.getLineByOmsiInternal(ListBox1.SelectedItem.ToString.Split("(")(1).Split(")")(0))
                txt_start.Text = selline.stations(0)
                txt_ziel.Text = selline.stations(selline.stations.Count - 1)
                ' The picker shows a duration as a time of day on a fixed base date, so a duration
                ' of 1:25 appears as 01:25.
                dtp_dauer.Value = New Date(2000, 1, 1, 0, 0, 0).Add(selline.duration(0))
            Catch
            End Try
            
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Stays 0 for a shift without trips, since indexing Count - 1 throws before the
        ' assignment.
        Dim offset As Integer = 0
        Dim plusOneOffset As Boolean = False
        Try


            offset = duty.dutys(duty.dutys.Count - 1).dayoffset
            ' If the chosen departure lies before the end of the last trip, it is on the next day:
            ' dayoffset 2 becomes 3.
            If duty.dutys(duty.dutys.Count - 1).departure.Add(duty.dutys(duty.dutys.Count - 1).time) > dtp_departure.Value Then plusOneOffset = True
        Catch
        End Try
        If plusOneOffset Then offset = offset + 1
        If selline Is Nothing Then
            ' Only the picker's hours, minutes and seconds are used, so a custom line's duration
            ' is always under one day.
            duty.dutys.Add(New Duty(New line(txt_start.Text, txt_ziel.Text, New TimeSpan(dtp_dauer.Value.Hour, dtp_dauer.Value.Minute, dtp_dauer.Value.Second), lst), dtp_departure.Value, offset, 0))
        Else
            duty.dutys.Add(New Duty(selline, dtp_departure.Value, offset, 0))
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs after the constructor and sets both pickers to midnight on the day of lst.actTime.
    ''' </summary>
    Private Sub AddNewDrive_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtp_dauer.Value = New Date(lst.actTime.Year, lst.actTime.Month, lst.actTime.Day, 0, 0, 0)
        dtp_departure.Value = New Date(lst.actTime.Year, lst.actTime.Month, lst.actTime.Day, 0, 0, 0)
    End Sub
End Class
