''' <summary>
''' A Windows Forms control that shows one shift and lets a dispatcher edit it. refreshData copies
''' the shift's fields into the controls, lists the drives from the current drive onward, and
''' colours the group box by state. It removes the control from its parent when nothing is left to
''' show. The TextChanged handlers write edits straight back into the shared shift object. sendData
''' writes the user assignment, bus, remark and listed work to par.streamw as slash commands, but
''' only for a known user name and never while onRefresh is set. CompareTo lets a collection of
''' these controls be sorted by shift state.
''' </summary>
Public Class User : Implements IComparable
    ''' <summary>
    ''' Owning form. It supplies busses, lstuser, zugewiesen, lst, streamw and FlowLayoutPanel1, and
    ''' it is refreshed after shifts or drives change structurally.
    ''' </summary>
    Dim par As Form1
    ''' <summary>
    ''' Index in duty.dutys of the first drive to list, re-read from getActDriveID on every refresh.
    ''' When it is -1, the control removes and disposes itself.
    ''' </summary>
    Dim startid As Integer = 0
    Public duty As Schicht
    ''' <summary>
    ''' True only while refreshData fills the controls. sendData returns early while it is set.
    ''' </summary>
    Dim onRefresh As Boolean = False

    ''' <summary>
    ''' Any non-User compares equal. An unassigned shift sorts before an assigned one, and two
    ''' unassigned shifts sort by descending dutyid. Two assigned shifts sort by vehiclenumber,
    ''' descending.
    ''' </summary>
    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        ' Returning 0 for foreign objects keeps a mixed list sortable instead of throwing.
        If TypeOf (o) IsNot User Then Return 0
        Dim s As User = o

        If Me.duty.state = state.nichtZugeteilt Then
            If s.duty.state = state.nichtZugeteilt Then
                ' s and Me appear in reverse of a usual ascending compare, which produces the
                ' descending order. For example, Me=3 and s=7 returns 1, so 7 sorts before 3.
                If s.duty.dutyid < Me.duty.dutyid Then Return -1
                If s.duty.dutyid > Me.duty.dutyid Then Return 1
                Return 0
            Else
                Return -1
            End If
        Else
            If s.duty.state = state.nichtZugeteilt Then Return 1
            If s.duty.vehiclenumber < Me.duty.vehiclenumber Then Return -1
            If s.duty.vehiclenumber > Me.duty.vehiclenumber Then Return 1
            Return 0
        End If
    End Function


    ''' <summary>
    ''' duty and par must be stored before refreshData, which reads both, including par.busses.
    ''' </summary>
    Sub New(ByVal duty As Schicht, ByVal par As Form1)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.duty = duty
        Me.par = par
        ' When no drives remain, this call already detaches and disposes the new control.
        refreshData()
    End Sub

    ''' <summary>
    ''' Rebuilds every visible field from duty and par. The TextChanged handlers fired by the
    ''' assignments below write the same values back into duty.
    ''' </summary>
    Sub refreshData()
        onRefresh = True
        Me.GroupBox1.Text = duty.dutyid
        Me.startid = duty.getActDriveID()

        ' Visible is only ever set to False here, so a button hidden once stays hidden for the
        ' life of this control.
        If duty.realduty Then
            cmd_remove_duty.Visible = False
            cmd_add_drive.Visible = False
            cmd_rem_drive.Visible = False
        Else
            cmd_convert_e_drive.Visible = False
        End If

        ListView1.Items.Clear()
        If Me.startid = -1 Then

            ' The Try absorbs the case where the control has no Parent yet, for example during
            ' construction.
            Try : Me.Parent.Controls.Remove(Me) : Catch : End Try
            Me.Dispose()

        Else
            For Each drive_x As Duty In Me.duty.dutys
                ' Rows before startid and rows already marked done are skipped. IndexOf gives the
                ' drive's position, and the row text carries it so that cmd_rem_drive and the
                ' double-click can index back into duty.dutys.
                If Me.duty.dutys.IndexOf(drive_x) < startid Or drive_x.done Then Continue For

                Dim li As ListViewItem
                ' A drive with zero or one station is shown as an operating run. Its columns
                ' differ from a normal drive: "___", "Betriebsfahrt", departure, first station,
                ' arrival, instead of line, first station, departure, target, arrival.
                If drive_x.line.stations.Count = 0 Or drive_x.line.stations.Count = 1 Then
                    li = ListView1.Items.Add(Me.duty.dutys.IndexOf(drive_x))
                    li.SubItems.Add("___")
                    li.SubItems.Add("Betriebsfahrt")
                    li.SubItems.Add(führendenull(drive_x.departure.Hour) + ":" + führendenull(drive_x.departure.Minute))
                    Try
                        ' stations(0) throws on an empty list, and the catch puts an empty cell in
                        ' its place.
                        li.SubItems.Add(drive_x.line.stations(0))
                    Catch
                        li.SubItems.Add("")
                    End Try
                    ' Arrival is departure plus time. For example, departure 9:05 with a time of
                    ' 0:40 shows "09:45".
                    li.SubItems.Add(führendenull(drive_x.departure.Add(drive_x.time).Hour) + ":" + führendenull(drive_x.departure.Add(drive_x.time).Minute))

                    li = Nothing
                Else

                    li = ListView1.Items.Add(Me.duty.dutys.IndexOf(drive_x))
                    li.SubItems.Add(drive_x.line.c)
                    Try
                        li.SubItems.Add(drive_x.line.stations(0))
                    Catch
                        li.SubItems.Add("")
                    End Try

                    li.SubItems.Add(führendenull(drive_x.departure.Hour) + ":" + führendenull(drive_x.departure.Minute))
                    li.SubItems.Add(drive_x.line.target)
                    li.SubItems.Add(führendenull(drive_x.departure.Add(drive_x.time).Hour) + ":" + führendenull(drive_x.departure.Add(drive_x.time).Minute))

                    li = Nothing
                End If
            Next
        End If
        ' This covers the case where every remaining drive is done, so the shift disappears from
        ' the panel.
        If ListView1.Items.Count = 0 Then
            Try : Me.Parent.Controls.Remove(Me) : Catch : End Try
            Me.Dispose()
        End If

        ' The bus-type list is rebuilt from par.busses on every refresh. Setting Sorted afterwards
        ' orders the added names.
        cmb_bustype.Items.Clear()
        For Each obus As Bus In par.busses
            cmb_bustype.Items.Add(obus.name)
        Next
        cmb_bustype.Sorted = True

        ' Setting this text fires cmb_bustype_TextChanged, which stores duty.bus and refills
        ' txt_wagen before the vehicle number is set on the next lines.
        cmb_bustype.Text = duty.bus
        txt_bemerkung.Text = duty.comment
        txt_username.Text = duty.user
        txt_wagen.Text = duty.vehiclenumber

        ' Any state not listed here leaves the previous colours in place.
        Select Case duty.state
            Case state.nichtZugeteilt
                GroupBox1.BackColor = Color.Black
                GroupBox1.ForeColor = Color.White

            Case state.Betriebshof
                GroupBox1.BackColor = Color.Gray
                GroupBox1.ForeColor = Color.White

            Case state.Unfall
                GroupBox1.BackColor = Color.Red
                GroupBox1.ForeColor = Color.White

            Case state.Pause
                GroupBox1.BackColor = Color.Orange
                GroupBox1.ForeColor = Color.Black

            Case state.Wartet
                GroupBox1.BackColor = Color.Yellow
                GroupBox1.ForeColor = Color.Black

            Case state.Unterwegs
                GroupBox1.BackColor = Color.Lime
                GroupBox1.ForeColor = Color.Black

        End Select
        ' Restores the tab the user last chose. TabControl1_SelectedIndexChanged writes the same
        ' value back.
        Me.TabControl1.SelectedIndex = duty.ti
        refreshTabTitles()
        ' Heights 38 and 257 are the collapsed and expanded sizes, and Button1_Click_1 uses the
        ' same values.
        If duty.eingeklappt Then
            Me.Size = New Size(Me.Width, 38)
            Button1.Text = "\/"
        Else
            Me.Size = New Size(Me.Width, 257)
            Button1.Text = "/\"
        End If
        lbl_count.Text = ListView1.Items.Count
        onRefresh = False
    End Sub
    ''' <summary>
    ''' Pads to two digits: 7 gives "07", 0 gives "00", and 12 is returned as "12".
    ''' </summary>
    Function führendenull(ByVal int As Integer) As String
        If CStr(int).Length = 2 Then
            Return int
        Else : Return "0" & CStr(int)
        End If
    End Function

    Private Sub cmd_convert_e_drive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_convert_e_drive.Click
        ' The owning form is refreshed, not just this control, after the conversion.
        duty.convertToEDrive()
        par.refreshData()

    End Sub

    Private Sub txt_username_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_username.TextChanged

        ' Button2 is only enabled here. txt_username_MouseEnter is where it is disabled again for
        ' unknown names.
        duty.user = txt_username.Text
        refreshTabTitles()
        If txt_username.Items.Contains(txt_username.Text) Then
            Button2.Enabled = True
        End If

    End Sub
    Sub sendData()
        ' Sends only when the typed name matches an entry in the drop-down list.
        If onRefresh Then Return
        If txt_username.Items.Contains(txt_username.Text) Then
            ' Each command is a slash keyword followed by fields separated by ";". For example,
            ' user U on shift 12 sends "/setuserduty U;12".
            par.streamw.WriteLine("/setuserduty " + txt_username.Text + ";" + duty.dutyid)
            par.streamw.Flush()
            par.streamw.WriteLine("/setuserbus " + txt_username.Text + ";" + cmb_bustype.Text + ";" + txt_wagen.Text)
            par.streamw.Flush()
            ' Line breaks become spaces so the remark stays within one WriteLine command.
            par.streamw.WriteLine("/setuserinfo " + txt_username.Text + ";" + duty.comment.Replace(vbCr, "").Replace(vbLf, " "))
            par.streamw.Flush()
            ' Columns 1 to 5 of each row are joined by "~" and rows by "#", so two rows give
            ' "a~b~c~d~e#f~g~h~i~j". The index column is not sent.
            Dim pwork As String = ""
            For Each li As ListViewItem In ListView1.Items
                If pwork = "" Then
                    pwork = li.SubItems(1).Text + "~" + li.SubItems(2).Text + "~" + li.SubItems(3).Text + "~" + li.SubItems(4).Text + "~" + li.SubItems(5).Text
                Else
                    pwork = pwork + "#" + li.SubItems(1).Text + "~" + li.SubItems(2).Text + "~" + li.SubItems(3).Text + "~" + li.SubItems(4).Text + "~" + li.SubItems(5).Text
                End If
            Next
            par.streamw.WriteLine("/setuserwork " + txt_username.Text + ";" + pwork)
            par.streamw.Flush()
        End If
    End Sub
    ''' <summary>
    ''' TabPage2 describes the first listed row. For a normal drive in Unterwegs that is line -&gt;
    ''' target (arrival); otherwise it is line, first station (departure).
    ''' </summary>
    Public Sub refreshTabTitles()
        ' Any exception, such as Items(0) on an empty list, falls to the catch, which removes the
        ' control from par.FlowLayoutPanel1 and disposes it.
        Try
            If duty.state = state.Unterwegs Then
                TabPage2.Text = ListView1.Items(0).SubItems(1).Text + " -> " + ListView1.Items(0).SubItems(4).Text + "(" + ListView1.Items(0).SubItems(5).Text + ")"
            Else
                TabPage2.Text = ListView1.Items(0).SubItems(1).Text + " " + ListView1.Items(0).SubItems(2).Text + "(" + ListView1.Items(0).SubItems(3).Text + ")"
            End If

            Select Case duty.state
                Case state.nichtZugeteilt
                    TabPage1.Text = "Nicht zugeteilt."
                Case state.Betriebshof
                    TabPage1.Text = "B - " + duty.vehiclenumber + " - " + duty.user
                Case state.Unfall
                    TabPage1.Text = "U - " + duty.vehiclenumber + " - " + duty.user
                Case state.Pause
                    TabPage1.Text = "P - " + duty.vehiclenumber + " - " + duty.user
                Case state.Wartet
                    TabPage1.Text = "W - " + duty.vehiclenumber + " - " + duty.user
                Case state.Unterwegs
                    TabPage1.Text = "F - " + duty.vehiclenumber + " - " + duty.user

            End Select

        Catch
            par.FlowLayoutPanel1.Controls.Remove(Me)
            Me.Dispose()
        End Try
    End Sub

    Private Sub cmb_bustype_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_bustype.TextChanged
        ' The vehicle choices are cleared first and refilled only when the text exactly matches a
        ' listed type. Every bus with that name contributes its numbers.
        duty.bus = cmb_bustype.Text

        txt_wagen.Items.Clear()
        If cmb_bustype.Items.Contains(cmb_bustype.Text) Then

            For Each oi As Bus In par.busses
                If oi.name = cmb_bustype.Text Then
                    For Each os As String In oi.number
                        txt_wagen.Items.Add(os)
                    Next
                End If
            Next
        End If
        refreshTabTitles()
    End Sub


    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' List positions map to states in this fixed order. Any other index, such as -1 when
        ' nothing is selected, leaves the state unchanged.
        Select Case ListBox1.SelectedIndex
            Case 0
                duty.state = state.nichtZugeteilt
            Case 1
                duty.state = state.Betriebshof
            Case 2
                duty.state = state.Unterwegs
            Case 3
                duty.state = state.Pause
            Case 4
                duty.state = state.Wartet
            Case 5
                duty.state = state.Unfall
        End Select

        refreshData()
        refreshTabTitles()

    End Sub

    Private Sub cmd_remove_duty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_remove_duty.Click
        If MsgBox("Sind sie sicher, dass Sie diese Schicht löschen wollen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The shift is removed from the form's list and the form is refreshed before this
            ' control detaches and disposes itself.
            par.lst.schichten.Remove(Me.duty)
            par.refreshData()
            Try : Me.Parent.Controls.Remove(Me) : Catch : End Try
            Me.Dispose()
        End If
    End Sub

    Private Sub txt_bemerkung_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_bemerkung.TextChanged
        duty.comment = txt_bemerkung.Text
    End Sub

    Private Sub cmd_rem_drive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_rem_drive.Click
        If ListView1.SelectedItems.Count = 0 Then Return
        If MsgBox("Sind sie sicher, dass Sie diese Fahrt löschen wollen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The row text holds the drive's index, which is converted for RemoveAt. Later indices
            ' shift down, so the list is rebuilt at once.
            duty.dutys.RemoveAt(ListView1.SelectedItems(0).Text)
            refreshData()

        End If
    End Sub

    Private Sub cmd_add_drive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_add_drive.Click
        Dim adf As New AddNewDrive(par.lst, duty)
        ' The dialog is modal, so refreshData runs only after it closes and then lists any added
        ' drives.
        adf.ShowDialog()
        refreshData()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The event can fire during InitializeComponent, before the constructor has assigned duty.
        If duty Is Nothing Then Return
        duty.ti = TabControl1.SelectedIndex
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count = 1 Then
            If MsgBox("Wurde diese Aufgabe erledigt?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The drive is located by the index in the row text. Finishing a drive while
                ' Unterwegs moves the shift to Wartet. The refresh drops the finished row, and
                ' sendData then sends the remaining work.
                duty.dutys(ListView1.SelectedItems(0).Text).done = True
                If duty.state = state.Unterwegs Then duty.state = state.Wartet
                refreshData()
                sendData()
            End If
        End If
    End Sub

    Private Sub txt_wagen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_wagen.TextChanged
        duty.vehiclenumber = txt_wagen.Text
        refreshTabTitles()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button caption doubles as the collapsed flag, and the state is stored in duty so
        ' refreshData can restore it.
        If Button1.Text = "/\" Then
            Me.Size = New Size(Me.Width, 38)
            Button1.Text = "\/"
            duty.eingeklappt = True
        Else
            Me.Size = New Size(Me.Width, 257)
            Button1.Text = "/\"
            duty.eingeklappt = False
        End If
    End Sub

    Private Sub txt_username_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_username.MouseEnter
        ' Offers every known user not in par.zugewiesen. The current name is added back when it is
        ' known, so the assigned user stays selectable. Button2 is enabled only for names in
        ' par.lstuser.
        txt_username.Items.Clear()
        For Each strUsr As String In par.lstuser
            If par.zugewiesen.Contains(strUsr) Then

            Else
                txt_username.Items.Add(strUsr)
            End If
        Next
        If par.lstuser.Contains(txt_username.Text) Then
            If Not txt_username.Items.Contains(txt_username.Text) Then txt_username.Items.Add(txt_username.Text)
            Button2.Enabled = True
        Else
            Button2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting cmb_bustype.Text fills txt_wagen first, so the vehicle number is drawn from that
    ''' type. With no numbers, Items(0) throws, the catch swallows it, and the number stays
    ''' unchanged.
    ''' </summary>
    Private Sub cmd_random_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_random.Click
        ' Next's upper bound is exclusive, so it returns an index from 0 to Count-1.
        Dim r As New System.Random
        If cmb_bustype.Items.Count = 0 Then Return
        cmb_bustype.Text = cmb_bustype.Items(r.Next(0, cmb_bustype.Items.Count))
        Try : txt_wagen.Text = txt_wagen.Items(r.Next(0, txt_wagen.Items.Count)) : Catch : End Try

    End Sub

    Private Sub cmb_bustype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_bustype.LostFocus, cmb_bustype.Enter, txt_bemerkung.Enter, txt_bemerkung.LostFocus, txt_wagen.Enter, txt_wagen.LostFocus

    End Sub

    ''' <summary>
    ''' Hovering re-reads the shift, so changes made elsewhere to the same object appear in this
    ''' control.
    ''' </summary>
    Private Sub GroupBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.MouseEnter
        refreshData()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        sendData()
    End Sub

    Private Sub txt_bemerkung_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_bemerkung.GotFocus
        ' The placeholder text is cleared on focus and put back on leave when the box is empty.
        ' Because TextChanged stores the text, the placeholder itself ends up in duty.comment.
        If txt_bemerkung.Text = "keine aktuellen Vorkommnisse" Then
            txt_bemerkung.Text = ""
        End If
    End Sub
    Private Sub txt_bemerkung_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_bemerkung.LostFocus
        If txt_bemerkung.Text = "" Then
            txt_bemerkung.Text = "keine aktuellen Vorkommnisse"
        End If
    End Sub

    Private Sub User_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub User_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged


    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
