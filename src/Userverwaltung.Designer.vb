<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Userverwaltung
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmd_user = New System.Windows.Forms.Button()
        Me.cmd_dispo = New System.Windows.Forms.Button()
        Me.cmd_leader = New System.Windows.Forms.Button()
        Me.cmd_passwd = New System.Windows.Forms.Button()
        Me.cmd_add = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.cmd_user)
        Me.GroupBox1.Controls.Add(Me.cmd_dispo)
        Me.GroupBox1.Controls.Add(Me.cmd_leader)
        Me.GroupBox1.Controls.Add(Me.cmd_passwd)
        Me.GroupBox1.Controls.Add(Me.cmd_add)
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(301, 279)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Userverwaltung"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(187, 87)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(111, 23)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "User löschen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmd_user
        '
        Me.cmd_user.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_user.Location = New System.Drawing.Point(187, 245)
        Me.cmd_user.Name = "cmd_user"
        Me.cmd_user.Size = New System.Drawing.Size(111, 23)
        Me.cmd_user.TabIndex = 6
        Me.cmd_user.Text = "zum User machen"
        Me.cmd_user.UseVisualStyleBackColor = True
        '
        'cmd_dispo
        '
        Me.cmd_dispo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_dispo.Location = New System.Drawing.Point(187, 216)
        Me.cmd_dispo.Name = "cmd_dispo"
        Me.cmd_dispo.Size = New System.Drawing.Size(111, 23)
        Me.cmd_dispo.TabIndex = 5
        Me.cmd_dispo.Text = "zum Dispo machen"
        Me.cmd_dispo.UseVisualStyleBackColor = True
        '
        'cmd_leader
        '
        Me.cmd_leader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_leader.Location = New System.Drawing.Point(187, 187)
        Me.cmd_leader.Name = "cmd_leader"
        Me.cmd_leader.Size = New System.Drawing.Size(111, 23)
        Me.cmd_leader.TabIndex = 4
        Me.cmd_leader.Text = "zum Leiter machen"
        Me.cmd_leader.UseVisualStyleBackColor = True
        '
        'cmd_passwd
        '
        Me.cmd_passwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_passwd.Location = New System.Drawing.Point(187, 58)
        Me.cmd_passwd.Name = "cmd_passwd"
        Me.cmd_passwd.Size = New System.Drawing.Size(111, 23)
        Me.cmd_passwd.TabIndex = 3
        Me.cmd_passwd.Text = "Passwort ändern"
        Me.cmd_passwd.UseVisualStyleBackColor = True
        '
        'cmd_add
        '
        Me.cmd_add.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_add.Location = New System.Drawing.Point(187, 29)
        Me.cmd_add.Name = "cmd_add"
        Me.cmd_add.Size = New System.Drawing.Size(111, 23)
        Me.cmd_add.TabIndex = 2
        Me.cmd_add.Text = "User hinzufügen"
        Me.cmd_add.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(6, 19)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(178, 251)
        Me.ListBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(276, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Userverwaltung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Userverwaltung"
        Me.Size = New System.Drawing.Size(301, 279)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_dispo As System.Windows.Forms.Button
    Friend WithEvents cmd_leader As System.Windows.Forms.Button
    Friend WithEvents cmd_passwd As System.Windows.Forms.Button
    Friend WithEvents cmd_add As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmd_user As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
