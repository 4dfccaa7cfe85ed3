<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class User
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(User))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbl_count = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmd_random = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_wagen = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_bemerkung = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmd_remove_duty = New System.Windows.Forms.Button
        Me.txt_username = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmd_convert_e_drive = New System.Windows.Forms.Button
        Me.cmb_bustype = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.cmd_rem_drive = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmd_add_drive = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbl_count)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(334, 255)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'lbl_count
        '
        Me.lbl_count.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_count.Location = New System.Drawing.Point(262, 8)
        Me.lbl_count.Name = "lbl_count"
        Me.lbl_count.Size = New System.Drawing.Size(38, 11)
        Me.lbl_count.TabIndex = 15
        Me.lbl_count.Text = "50"
        Me.lbl_count.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(303, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(31, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "/\"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 18)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(328, 234)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.cmd_random)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txt_wagen)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txt_bemerkung)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmd_remove_duty)
        Me.TabPage1.Controls.Add(Me.txt_username)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cmd_convert_e_drive)
        Me.TabPage1.Controls.Add(Me.cmb_bustype)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(320, 208)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Generell"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(286, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(28, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmd_random
        '
        Me.cmd_random.Image = CType(resources.GetObject("cmd_random.Image"), System.Drawing.Image)
        Me.cmd_random.Location = New System.Drawing.Point(286, 32)
        Me.cmd_random.Name = "cmd_random"
        Me.cmd_random.Size = New System.Drawing.Size(28, 23)
        Me.cmd_random.TabIndex = 14
        Me.cmd_random.Text = "⤨"
        Me.cmd_random.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(174, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Wagennr:"
        '
        'txt_wagen
        '
        Me.txt_wagen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txt_wagen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txt_wagen.Location = New System.Drawing.Point(234, 91)
        Me.txt_wagen.Name = "txt_wagen"
        Me.txt_wagen.Size = New System.Drawing.Size(80, 21)
        Me.txt_wagen.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(0, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 62)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Bemerkungen:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_bemerkung
        '
        Me.txt_bemerkung.AccessibleDescription = ""
        Me.txt_bemerkung.Location = New System.Drawing.Point(89, 147)
        Me.txt_bemerkung.Name = "txt_bemerkung"
        Me.txt_bemerkung.Size = New System.Drawing.Size(225, 62)
        Me.txt_bemerkung.TabIndex = 10
        Me.txt_bemerkung.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(43, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fahrer:"
        '
        'cmd_remove_duty
        '
        Me.cmd_remove_duty.ForeColor = System.Drawing.Color.Black
        Me.cmd_remove_duty.Location = New System.Drawing.Point(174, 118)
        Me.cmd_remove_duty.Name = "cmd_remove_duty"
        Me.cmd_remove_duty.Size = New System.Drawing.Size(140, 23)
        Me.cmd_remove_duty.TabIndex = 9
        Me.cmd_remove_duty.Text = "Schicht löschen"
        Me.cmd_remove_duty.UseVisualStyleBackColor = True
        '
        'txt_username
        '
        Me.txt_username.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txt_username.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txt_username.Location = New System.Drawing.Point(89, 6)
        Me.txt_username.Name = "txt_username"
        Me.txt_username.Size = New System.Drawing.Size(191, 21)
        Me.txt_username.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(15, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Fahrzeugtyp:"
        '
        'cmd_convert_e_drive
        '
        Me.cmd_convert_e_drive.ForeColor = System.Drawing.Color.Black
        Me.cmd_convert_e_drive.Location = New System.Drawing.Point(174, 59)
        Me.cmd_convert_e_drive.Name = "cmd_convert_e_drive"
        Me.cmd_convert_e_drive.Size = New System.Drawing.Size(140, 23)
        Me.cmd_convert_e_drive.TabIndex = 9
        Me.cmd_convert_e_drive.Text = "Verstärker hinzufügen"
        Me.cmd_convert_e_drive.UseVisualStyleBackColor = True
        '
        'cmb_bustype
        '
        Me.cmb_bustype.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmb_bustype.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmb_bustype.FormattingEnabled = True
        Me.cmb_bustype.Location = New System.Drawing.Point(89, 32)
        Me.cmb_bustype.Name = "cmb_bustype"
        Me.cmb_bustype.Size = New System.Drawing.Size(191, 21)
        Me.cmb_bustype.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 82)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Status:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"nicht zugeteilt", "Betriebshof", "Unterwegs", "Pause", "Wartet", "Unfall"})
        Me.ListBox1.Location = New System.Drawing.Point(89, 59)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(79, 82)
        Me.ListBox1.TabIndex = 5
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmd_rem_drive)
        Me.TabPage2.Controls.Add(Me.ListView1)
        Me.TabPage2.Controls.Add(Me.cmd_add_drive)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(320, 208)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fahrten"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmd_rem_drive
        '
        Me.cmd_rem_drive.ForeColor = System.Drawing.Color.Black
        Me.cmd_rem_drive.Location = New System.Drawing.Point(173, 184)
        Me.cmd_rem_drive.Name = "cmd_rem_drive"
        Me.cmd_rem_drive.Size = New System.Drawing.Size(146, 23)
        Me.cmd_rem_drive.TabIndex = 9
        Me.cmd_rem_drive.Text = "Fahrt löschen"
        Me.cmd_rem_drive.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4, Me.ColumnHeader3, Me.ColumnHeader5})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(6, 6)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(313, 175)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.DisplayIndex = 5
        Me.ColumnHeader6.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.DisplayIndex = 0
        Me.ColumnHeader1.Text = "Linie"
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.DisplayIndex = 1
        Me.ColumnHeader2.Text = "Von"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.DisplayIndex = 2
        Me.ColumnHeader4.Text = "Abf."
        Me.ColumnHeader4.Width = 40
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.DisplayIndex = 3
        Me.ColumnHeader3.Text = "Nach"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.DisplayIndex = 4
        Me.ColumnHeader5.Text = "Ank."
        Me.ColumnHeader5.Width = 40
        '
        'cmd_add_drive
        '
        Me.cmd_add_drive.ForeColor = System.Drawing.Color.Black
        Me.cmd_add_drive.Location = New System.Drawing.Point(6, 184)
        Me.cmd_add_drive.Name = "cmd_add_drive"
        Me.cmd_add_drive.Size = New System.Drawing.Size(146, 23)
        Me.cmd_add_drive.TabIndex = 8
        Me.cmd_add_drive.Text = "Fahrt hinzufügen"
        Me.cmd_add_drive.UseVisualStyleBackColor = True
        '
        'User
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "User"
        Me.Size = New System.Drawing.Size(336, 257)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_username As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb_bustype As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_add_drive As System.Windows.Forms.Button
    Friend WithEvents cmd_convert_e_drive As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmd_remove_duty As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_bemerkung As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmd_rem_drive As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txt_wagen As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmd_random As System.Windows.Forms.Button
    Friend WithEvents lbl_count As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
