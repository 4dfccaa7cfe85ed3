Partial Class Form1
    Inherits MetroSuite.MetroForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.lbl_uhrzeit = New System.Windows.Forms.Label()
        Me.DatenLadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tscmd_targetcodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscmd_lines = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscmd_ls_load = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscmd_ls_save = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tscmd_new = New System.Windows.Forms.ToolStripMenuItem()
        Me.AusNeuenTTDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscmd_ausOMSIMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.AusAktuellenDatenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tim_time = New System.Windows.Forms.Timer(Me.components)
        Me.tim_refresh = New System.Windows.Forms.Timer(Me.components)
        Me.GlassLabel1 = New System.Windows.Forms.Label()
        Me.cmd_datei = New System.Windows.Forms.PictureBox()
        Me.cmd_hof_functions = New System.Windows.Forms.PictureBox()
        Me.cmd_lst = New System.Windows.Forms.PictureBox()
        Me.cms_datei = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AutomatischeAktualisierungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JetztAktualisierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ÜberDasProgrammToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BETAVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZurückZurAktuellenReleaseVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionsnummerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.KarteFür24hAnalysierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd_hof_file = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cms_lst = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ZeigeAlleInfosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeigeAlleFahrtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlleEinklappenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleAusklappenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.EinsatzschichtHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoFürAlleUserSetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.UhrzeitEinstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AktuelleComputeruhrzeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartuhrzeitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UhrzeitFestlegenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ServerfunktionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerbindenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AusloggenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PasswortÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminfunktionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerbroadcastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerNeustartenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserverwaltungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlp_content = New System.Windows.Forms.TableLayoutPanel()
        Me.cmd_rein_raus = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmd_add_event = New System.Windows.Forms.Button()
        Me.cmd_refresh = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lv_events = New System.Windows.Forms.ListView()
        Me.Eventname = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Eventstart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Eventende = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lv_disponenten = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lv_all_users = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lv_your_user = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cmd_musikwunsch_send = New System.Windows.Forms.Button()
        Me.txt_gruss = New System.Windows.Forms.RichTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_titel = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_interpret = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.cmd_meldung_send = New System.Windows.Forms.Button()
        Me.txt_meld_nachr = New System.Windows.Forms.RichTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_meld_typ = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_meldung_lst = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cmd_send_msg = New System.Windows.Forms.Button()
        Me.tim_server = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressOverlay1 = New dotNetBase.Windows.Forms.progressOverlay()
        Me.ni_info = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MetroControlBox1 = New MetroSuite.MetroControlBox()
        Me.tim_reconnecthelper = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.cmd_Infos = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmd_fahrten = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmd_ausklappen = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmd_einklappen = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmd_dfi = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_lastmsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DotProgressbar1 = New ELROREX.Drucker.Backend.DotProgressbar()
        CType(Me.cmd_datei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmd_hof_functions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmd_lst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms_datei.SuspendLayout()
        Me.cmd_hof_file.SuspendLayout()
        Me.cms_lst.SuspendLayout()
        Me.tlp_content.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_uhrzeit
        '
        Me.lbl_uhrzeit.AutoSize = True
        Me.lbl_uhrzeit.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lbl_uhrzeit.Location = New System.Drawing.Point(286, 0)
        Me.lbl_uhrzeit.Name = "lbl_uhrzeit"
        Me.lbl_uhrzeit.Size = New System.Drawing.Size(134, 21)
        Me.lbl_uhrzeit.TabIndex = 9
        Me.lbl_uhrzeit.Text = "00.00.00 00:00:00"
        '
        'DatenLadenToolStripMenuItem
        '
        Me.DatenLadenToolStripMenuItem.Image = CType(resources.GetObject("DatenLadenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatenLadenToolStripMenuItem.Name = "DatenLadenToolStripMenuItem"
        Me.DatenLadenToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DatenLadenToolStripMenuItem.Text = "hof-Datei laden"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(153, 6)
        '
        'tscmd_targetcodes
        '
        Me.tscmd_targetcodes.Image = CType(resources.GetObject("tscmd_targetcodes.Image"), System.Drawing.Image)
        Me.tscmd_targetcodes.Name = "tscmd_targetcodes"
        Me.tscmd_targetcodes.Size = New System.Drawing.Size(156, 22)
        Me.tscmd_targetcodes.Text = "Zielcodes"
        '
        'tscmd_lines
        '
        Me.tscmd_lines.Image = CType(resources.GetObject("tscmd_lines.Image"), System.Drawing.Image)
        Me.tscmd_lines.Name = "tscmd_lines"
        Me.tscmd_lines.Size = New System.Drawing.Size(156, 22)
        Me.tscmd_lines.Text = "Linien"
        '
        'tscmd_ls_load
        '
        Me.tscmd_ls_load.Image = CType(resources.GetObject("tscmd_ls_load.Image"), System.Drawing.Image)
        Me.tscmd_ls_load.Name = "tscmd_ls_load"
        Me.tscmd_ls_load.Size = New System.Drawing.Size(227, 22)
        Me.tscmd_ls_load.Text = "Leitstelle aus Datei laden"
        '
        'tscmd_ls_save
        '
        Me.tscmd_ls_save.Image = CType(resources.GetObject("tscmd_ls_save.Image"), System.Drawing.Image)
        Me.tscmd_ls_save.Name = "tscmd_ls_save"
        Me.tscmd_ls_save.Size = New System.Drawing.Size(227, 22)
        Me.tscmd_ls_save.Text = "Leitstelle in Datei speichern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(224, 6)
        '
        'tscmd_new
        '
        Me.tscmd_new.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AusNeuenTTDataToolStripMenuItem, Me.tscmd_ausOMSIMap, Me.AusAktuellenDatenToolStripMenuItem})
        Me.tscmd_new.Image = CType(resources.GetObject("tscmd_new.Image"), System.Drawing.Image)
        Me.tscmd_new.Name = "tscmd_new"
        Me.tscmd_new.Size = New System.Drawing.Size(227, 22)
        Me.tscmd_new.Text = "Neue Leitstelle"
        '
        'AusNeuenTTDataToolStripMenuItem
        '
        Me.AusNeuenTTDataToolStripMenuItem.Name = "AusNeuenTTDataToolStripMenuItem"
        Me.AusNeuenTTDataToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AusNeuenTTDataToolStripMenuItem.Text = "aus neuen TTData"
        '
        'tscmd_ausOMSIMap
        '
        Me.tscmd_ausOMSIMap.Name = "tscmd_ausOMSIMap"
        Me.tscmd_ausOMSIMap.Size = New System.Drawing.Size(177, 22)
        Me.tscmd_ausOMSIMap.Text = "aus OMSI-Map"
        '
        'AusAktuellenDatenToolStripMenuItem
        '
        Me.AusAktuellenDatenToolStripMenuItem.Name = "AusAktuellenDatenToolStripMenuItem"
        Me.AusAktuellenDatenToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AusAktuellenDatenToolStripMenuItem.Text = "aus aktuellen Daten"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(324, 437)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'tim_refresh
        '
        Me.tim_refresh.Interval = 60000
        '
        'GlassLabel1
        '
        Me.GlassLabel1.AutoSize = True
        Me.GlassLabel1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.GlassLabel1.Location = New System.Drawing.Point(422, 0)
        Me.GlassLabel1.Name = "GlassLabel1"
        Me.GlassLabel1.Size = New System.Drawing.Size(181, 21)
        Me.GlassLabel1.TabIndex = 14
        Me.GlassLabel1.Text = "SR Leitstellenverwaltung"
        '
        'cmd_datei
        '
        Me.cmd_datei.Image = CType(resources.GetObject("cmd_datei.Image"), System.Drawing.Image)
        Me.cmd_datei.Location = New System.Drawing.Point(6, 0)
        Me.cmd_datei.Name = "cmd_datei"
        Me.cmd_datei.Size = New System.Drawing.Size(88, 19)
        Me.cmd_datei.TabIndex = 15
        Me.cmd_datei.TabStop = False
        '
        'cmd_hof_functions
        '
        Me.cmd_hof_functions.Image = CType(resources.GetObject("cmd_hof_functions.Image"), System.Drawing.Image)
        Me.cmd_hof_functions.Location = New System.Drawing.Point(100, 0)
        Me.cmd_hof_functions.Name = "cmd_hof_functions"
        Me.cmd_hof_functions.Size = New System.Drawing.Size(88, 19)
        Me.cmd_hof_functions.TabIndex = 16
        Me.cmd_hof_functions.TabStop = False
        '
        'cmd_lst
        '
        Me.cmd_lst.Image = CType(resources.GetObject("cmd_lst.Image"), System.Drawing.Image)
        Me.cmd_lst.Location = New System.Drawing.Point(194, 0)
        Me.cmd_lst.Name = "cmd_lst"
        Me.cmd_lst.Size = New System.Drawing.Size(88, 19)
        Me.cmd_lst.TabIndex = 17
        Me.cmd_lst.TabStop = False
        '
        'cms_datei
        '
        Me.cms_datei.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscmd_ls_load, Me.tscmd_ls_save, Me.ToolStripSeparator1, Me.tscmd_new, Me.AutomatischeAktualisierungToolStripMenuItem, Me.ToolStripSeparator4, Me.ÜberDasProgrammToolStripMenuItem, Me.BETAVersionToolStripMenuItem, Me.ToolStripSeparator9, Me.KarteFür24hAnalysierenToolStripMenuItem})
        Me.cms_datei.Name = "cms_datei"
        Me.cms_datei.Size = New System.Drawing.Size(228, 176)
        '
        'AutomatischeAktualisierungToolStripMenuItem
        '
        Me.AutomatischeAktualisierungToolStripMenuItem.Checked = True
        Me.AutomatischeAktualisierungToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutomatischeAktualisierungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JetztAktualisierenToolStripMenuItem})
        Me.AutomatischeAktualisierungToolStripMenuItem.Image = CType(resources.GetObject("AutomatischeAktualisierungToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AutomatischeAktualisierungToolStripMenuItem.Name = "AutomatischeAktualisierungToolStripMenuItem"
        Me.AutomatischeAktualisierungToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.AutomatischeAktualisierungToolStripMenuItem.Text = "Automatische Aktualisierung"
        '
        'JetztAktualisierenToolStripMenuItem
        '
        Me.JetztAktualisierenToolStripMenuItem.Name = "JetztAktualisierenToolStripMenuItem"
        Me.JetztAktualisierenToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.JetztAktualisierenToolStripMenuItem.Text = "Jetzt aktualisieren"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(224, 6)
        '
        'ÜberDasProgrammToolStripMenuItem
        '
        Me.ÜberDasProgrammToolStripMenuItem.Image = CType(resources.GetObject("ÜberDasProgrammToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ÜberDasProgrammToolStripMenuItem.Name = "ÜberDasProgrammToolStripMenuItem"
        Me.ÜberDasProgrammToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ÜberDasProgrammToolStripMenuItem.Text = "Über das Programm"
        '
        'BETAVersionToolStripMenuItem
        '
        Me.BETAVersionToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BETAVersionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZurückZurAktuellenReleaseVersionToolStripMenuItem, Me.VersionsnummerToolStripMenuItem})
        Me.BETAVersionToolStripMenuItem.Image = CType(resources.GetObject("BETAVersionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BETAVersionToolStripMenuItem.Name = "BETAVersionToolStripMenuItem"
        Me.BETAVersionToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.BETAVersionToolStripMenuItem.Text = "BETA-Version!"
        Me.BETAVersionToolStripMenuItem.Visible = False
        '
        'ZurückZurAktuellenReleaseVersionToolStripMenuItem
        '
        Me.ZurückZurAktuellenReleaseVersionToolStripMenuItem.Name = "ZurückZurAktuellenReleaseVersionToolStripMenuItem"
        Me.ZurückZurAktuellenReleaseVersionToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ZurückZurAktuellenReleaseVersionToolStripMenuItem.Text = "Zurück zur aktuellen Release-Version"
        '
        'VersionsnummerToolStripMenuItem
        '
        Me.VersionsnummerToolStripMenuItem.Name = "VersionsnummerToolStripMenuItem"
        Me.VersionsnummerToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.VersionsnummerToolStripMenuItem.Text = "Versionsnummer: "
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(224, 6)
        '
        'KarteFür24hAnalysierenToolStripMenuItem
        '
        Me.KarteFür24hAnalysierenToolStripMenuItem.Image = CType(resources.GetObject("KarteFür24hAnalysierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KarteFür24hAnalysierenToolStripMenuItem.Name = "KarteFür24hAnalysierenToolStripMenuItem"
        Me.KarteFür24hAnalysierenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.KarteFür24hAnalysierenToolStripMenuItem.Text = "Karte für 24h analysieren"
        '
        'cmd_hof_file
        '
        Me.cmd_hof_file.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatenLadenToolStripMenuItem, Me.ToolStripSeparator2, Me.tscmd_targetcodes, Me.tscmd_lines})
        Me.cmd_hof_file.Name = "cmd_hof_file"
        Me.cmd_hof_file.Size = New System.Drawing.Size(157, 76)
        '
        'cms_lst
        '
        Me.cms_lst.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZeigeAlleInfosToolStripMenuItem, Me.ZeigeAlleFahrtenToolStripMenuItem, Me.ToolStripSeparator7, Me.AlleEinklappenToolStripMenuItem, Me.AlleAusklappenToolStripMenuItem, Me.ToolStripSeparator3, Me.EinsatzschichtHinzufügenToolStripMenuItem, Me.InfoFürAlleUserSetzenToolStripMenuItem, Me.ToolStripSeparator5, Me.UhrzeitEinstellenToolStripMenuItem, Me.ToolStripSeparator6, Me.ServerfunktionenToolStripMenuItem})
        Me.cms_lst.Name = "cms_lst"
        Me.cms_lst.Size = New System.Drawing.Size(215, 204)
        '
        'ZeigeAlleInfosToolStripMenuItem
        '
        Me.ZeigeAlleInfosToolStripMenuItem.Image = CType(resources.GetObject("ZeigeAlleInfosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZeigeAlleInfosToolStripMenuItem.Name = "ZeigeAlleInfosToolStripMenuItem"
        Me.ZeigeAlleInfosToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ZeigeAlleInfosToolStripMenuItem.Text = "Zeige alle Infos"
        '
        'ZeigeAlleFahrtenToolStripMenuItem
        '
        Me.ZeigeAlleFahrtenToolStripMenuItem.Image = CType(resources.GetObject("ZeigeAlleFahrtenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZeigeAlleFahrtenToolStripMenuItem.Name = "ZeigeAlleFahrtenToolStripMenuItem"
        Me.ZeigeAlleFahrtenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ZeigeAlleFahrtenToolStripMenuItem.Text = "Zeige alle Fahrten"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(211, 6)
        '
        'AlleEinklappenToolStripMenuItem
        '
        Me.AlleEinklappenToolStripMenuItem.Image = CType(resources.GetObject("AlleEinklappenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlleEinklappenToolStripMenuItem.Name = "AlleEinklappenToolStripMenuItem"
        Me.AlleEinklappenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.AlleEinklappenToolStripMenuItem.Text = "Alle einklappen"
        '
        'AlleAusklappenToolStripMenuItem
        '
        Me.AlleAusklappenToolStripMenuItem.Image = CType(resources.GetObject("AlleAusklappenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlleAusklappenToolStripMenuItem.Name = "AlleAusklappenToolStripMenuItem"
        Me.AlleAusklappenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.AlleAusklappenToolStripMenuItem.Text = "Alle ausklappen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(211, 6)
        '
        'EinsatzschichtHinzufügenToolStripMenuItem
        '
        Me.EinsatzschichtHinzufügenToolStripMenuItem.Image = CType(resources.GetObject("EinsatzschichtHinzufügenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EinsatzschichtHinzufügenToolStripMenuItem.Name = "EinsatzschichtHinzufügenToolStripMenuItem"
        Me.EinsatzschichtHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EinsatzschichtHinzufügenToolStripMenuItem.Text = "Einsatzschicht  hinzufügen"
        '
        'InfoFürAlleUserSetzenToolStripMenuItem
        '
        Me.InfoFürAlleUserSetzenToolStripMenuItem.Image = CType(resources.GetObject("InfoFürAlleUserSetzenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InfoFürAlleUserSetzenToolStripMenuItem.Name = "InfoFürAlleUserSetzenToolStripMenuItem"
        Me.InfoFürAlleUserSetzenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.InfoFürAlleUserSetzenToolStripMenuItem.Text = "Info für alle User setzen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(211, 6)
        '
        'UhrzeitEinstellenToolStripMenuItem
        '
        Me.UhrzeitEinstellenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AktuelleComputeruhrzeitToolStripMenuItem, Me.StartuhrzeitToolStripMenuItem, Me.UhrzeitFestlegenToolStripMenuItem})
        Me.UhrzeitEinstellenToolStripMenuItem.Image = CType(resources.GetObject("UhrzeitEinstellenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UhrzeitEinstellenToolStripMenuItem.Name = "UhrzeitEinstellenToolStripMenuItem"
        Me.UhrzeitEinstellenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.UhrzeitEinstellenToolStripMenuItem.Text = "Uhrzeit einstellen"
        '
        'AktuelleComputeruhrzeitToolStripMenuItem
        '
        Me.AktuelleComputeruhrzeitToolStripMenuItem.Name = "AktuelleComputeruhrzeitToolStripMenuItem"
        Me.AktuelleComputeruhrzeitToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AktuelleComputeruhrzeitToolStripMenuItem.Text = "aktuelle Computeruhrzeit"
        '
        'StartuhrzeitToolStripMenuItem
        '
        Me.StartuhrzeitToolStripMenuItem.Name = "StartuhrzeitToolStripMenuItem"
        Me.StartuhrzeitToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.StartuhrzeitToolStripMenuItem.Text = "Startuhrzeit"
        '
        'UhrzeitFestlegenToolStripMenuItem
        '
        Me.UhrzeitFestlegenToolStripMenuItem.Name = "UhrzeitFestlegenToolStripMenuItem"
        Me.UhrzeitFestlegenToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.UhrzeitFestlegenToolStripMenuItem.Text = "Uhrzeit festlegen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(211, 6)
        '
        'ServerfunktionenToolStripMenuItem
        '
        Me.ServerfunktionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerbindenToolStripMenuItem, Me.AusloggenToolStripMenuItem, Me.ToolStripSeparator8, Me.PasswortÄndernToolStripMenuItem, Me.AdminfunktionenToolStripMenuItem})
        Me.ServerfunktionenToolStripMenuItem.Image = CType(resources.GetObject("ServerfunktionenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerfunktionenToolStripMenuItem.Name = "ServerfunktionenToolStripMenuItem"
        Me.ServerfunktionenToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ServerfunktionenToolStripMenuItem.Text = "Serverfunktionen"
        '
        'VerbindenToolStripMenuItem
        '
        Me.VerbindenToolStripMenuItem.Image = CType(resources.GetObject("VerbindenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VerbindenToolStripMenuItem.Name = "VerbindenToolStripMenuItem"
        Me.VerbindenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.VerbindenToolStripMenuItem.Text = "Verbinden"
        '
        'AusloggenToolStripMenuItem
        '
        Me.AusloggenToolStripMenuItem.Enabled = False
        Me.AusloggenToolStripMenuItem.Image = CType(resources.GetObject("AusloggenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AusloggenToolStripMenuItem.Name = "AusloggenToolStripMenuItem"
        Me.AusloggenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AusloggenToolStripMenuItem.Text = "Ausloggen"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(165, 6)
        '
        'PasswortÄndernToolStripMenuItem
        '
        Me.PasswortÄndernToolStripMenuItem.Image = CType(resources.GetObject("PasswortÄndernToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasswortÄndernToolStripMenuItem.Name = "PasswortÄndernToolStripMenuItem"
        Me.PasswortÄndernToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PasswortÄndernToolStripMenuItem.Text = "Passwort ändern"
        '
        'AdminfunktionenToolStripMenuItem
        '
        Me.AdminfunktionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServerbroadcastToolStripMenuItem, Me.ServerNeustartenToolStripMenuItem, Me.UserverwaltungToolStripMenuItem})
        Me.AdminfunktionenToolStripMenuItem.Name = "AdminfunktionenToolStripMenuItem"
        Me.AdminfunktionenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AdminfunktionenToolStripMenuItem.Text = "Adminfunktionen"
        '
        'ServerbroadcastToolStripMenuItem
        '
        Me.ServerbroadcastToolStripMenuItem.Image = CType(resources.GetObject("ServerbroadcastToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerbroadcastToolStripMenuItem.Name = "ServerbroadcastToolStripMenuItem"
        Me.ServerbroadcastToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ServerbroadcastToolStripMenuItem.Text = "Serverbroadcast"
        '
        'ServerNeustartenToolStripMenuItem
        '
        Me.ServerNeustartenToolStripMenuItem.Image = CType(resources.GetObject("ServerNeustartenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerNeustartenToolStripMenuItem.Name = "ServerNeustartenToolStripMenuItem"
        Me.ServerNeustartenToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ServerNeustartenToolStripMenuItem.Text = "Server neustarten"
        '
        'UserverwaltungToolStripMenuItem
        '
        Me.UserverwaltungToolStripMenuItem.Image = CType(resources.GetObject("UserverwaltungToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UserverwaltungToolStripMenuItem.Name = "UserverwaltungToolStripMenuItem"
        Me.UserverwaltungToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.UserverwaltungToolStripMenuItem.Text = "Userverwaltung"
        '
        'tlp_content
        '
        Me.tlp_content.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlp_content.ColumnCount = 3
        Me.tlp_content.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_content.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_content.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_content.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.tlp_content.Controls.Add(Me.cmd_rein_raus, 1, 0)
        Me.tlp_content.Controls.Add(Me.Panel1, 2, 0)
        Me.tlp_content.Location = New System.Drawing.Point(8, 32)
        Me.tlp_content.Name = "tlp_content"
        Me.tlp_content.RowCount = 1
        Me.tlp_content.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_content.Size = New System.Drawing.Size(760, 443)
        Me.tlp_content.TabIndex = 18
        '
        'cmd_rein_raus
        '
        Me.cmd_rein_raus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmd_rein_raus.Location = New System.Drawing.Point(333, 3)
        Me.cmd_rein_raus.Name = "cmd_rein_raus"
        Me.cmd_rein_raus.Size = New System.Drawing.Size(14, 437)
        Me.cmd_rein_raus.TabIndex = 1
        Me.cmd_rein_raus.Text = ">"
        Me.cmd_rein_raus.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.cmd_add_event)
        Me.Panel1.Controls.Add(Me.cmd_refresh)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Location = New System.Drawing.Point(353, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(404, 437)
        Me.Panel1.TabIndex = 2
        '
        'cmd_add_event
        '
        Me.cmd_add_event.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_add_event.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_add_event.Image = CType(resources.GetObject("cmd_add_event.Image"), System.Drawing.Image)
        Me.cmd_add_event.Location = New System.Drawing.Point(376, 340)
        Me.cmd_add_event.Name = "cmd_add_event"
        Me.cmd_add_event.Size = New System.Drawing.Size(25, 25)
        Me.cmd_add_event.TabIndex = 9
        Me.cmd_add_event.Text = " "
        Me.cmd_add_event.UseVisualStyleBackColor = True
        '
        'cmd_refresh
        '
        Me.cmd_refresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_refresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_refresh.Image = CType(resources.GetObject("cmd_refresh.Image"), System.Drawing.Image)
        Me.cmd_refresh.Location = New System.Drawing.Point(374, 4)
        Me.cmd_refresh.Name = "cmd_refresh"
        Me.cmd_refresh.Size = New System.Drawing.Size(25, 20)
        Me.cmd_refresh.TabIndex = 7
        Me.cmd_refresh.Text = " "
        Me.cmd_refresh.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lv_events, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ListBox1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(404, 437)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'lv_events
        '
        Me.lv_events.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Eventname, Me.Eventstart, Me.Eventende, Me.ColumnHeader9})
        Me.lv_events.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_events.FullRowSelect = True
        Me.lv_events.Location = New System.Drawing.Point(3, 340)
        Me.lv_events.Name = "lv_events"
        Me.lv_events.Size = New System.Drawing.Size(398, 94)
        Me.lv_events.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lv_events.TabIndex = 8
        Me.lv_events.UseCompatibleStateImageBehavior = False
        Me.lv_events.View = System.Windows.Forms.View.Details
        '
        'Eventname
        '
        Me.Eventname.Text = "Eventname"
        Me.Eventname.Width = 150
        '
        'Eventstart
        '
        Me.Eventstart.Text = "Start"
        Me.Eventstart.Width = 75
        '
        'Eventende
        '
        Me.Eventende.Text = "Ende"
        Me.Eventende.Width = 75
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Countdown"
        Me.ColumnHeader9.Width = 70
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(398, 169)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lv_disponenten)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(390, 143)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Disponenten"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lv_disponenten
        '
        Me.lv_disponenten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lv_disponenten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_disponenten.FullRowSelect = True
        Me.lv_disponenten.Location = New System.Drawing.Point(3, 3)
        Me.lv_disponenten.Name = "lv_disponenten"
        Me.lv_disponenten.Size = New System.Drawing.Size(384, 137)
        Me.lv_disponenten.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lv_disponenten.TabIndex = 1
        Me.lv_disponenten.UseCompatibleStateImageBehavior = False
        Me.lv_disponenten.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Disponent"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Karte"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Dienste"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Zeit"
        Me.ColumnHeader4.Width = 100
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lv_all_users)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(390, 143)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "alle User"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lv_all_users
        '
        Me.lv_all_users.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lv_all_users.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_all_users.Location = New System.Drawing.Point(3, 3)
        Me.lv_all_users.Name = "lv_all_users"
        Me.lv_all_users.Size = New System.Drawing.Size(384, 137)
        Me.lv_all_users.TabIndex = 20
        Me.lv_all_users.UseCompatibleStateImageBehavior = False
        Me.lv_all_users.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Nickname"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Leitstelle"
        Me.ColumnHeader6.Width = 100
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lv_your_user)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(390, 143)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "User in LST"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lv_your_user
        '
        Me.lv_your_user.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lv_your_user.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_your_user.Location = New System.Drawing.Point(3, 3)
        Me.lv_your_user.Name = "lv_your_user"
        Me.lv_your_user.Size = New System.Drawing.Size(384, 137)
        Me.lv_your_user.TabIndex = 21
        Me.lv_your_user.UseCompatibleStateImageBehavior = False
        Me.lv_your_user.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Nickname"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Dienst"
        Me.ColumnHeader8.Width = 182
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cmd_musikwunsch_send)
        Me.TabPage4.Controls.Add(Me.txt_gruss)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.txt_titel)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.txt_interpret)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(390, 143)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Musikwunsch"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cmd_musikwunsch_send
        '
        Me.cmd_musikwunsch_send.Location = New System.Drawing.Point(61, 112)
        Me.cmd_musikwunsch_send.Name = "cmd_musikwunsch_send"
        Me.cmd_musikwunsch_send.Size = New System.Drawing.Size(323, 26)
        Me.cmd_musikwunsch_send.TabIndex = 14
        Me.cmd_musikwunsch_send.Text = "Absenden"
        Me.cmd_musikwunsch_send.UseVisualStyleBackColor = True
        '
        'txt_gruss
        '
        Me.txt_gruss.Location = New System.Drawing.Point(61, 58)
        Me.txt_gruss.Name = "txt_gruss"
        Me.txt_gruss.Size = New System.Drawing.Size(323, 48)
        Me.txt_gruss.TabIndex = 13
        Me.txt_gruss.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Gruss:"
        '
        'txt_titel
        '
        Me.txt_titel.Location = New System.Drawing.Point(61, 32)
        Me.txt_titel.Name = "txt_titel"
        Me.txt_titel.Size = New System.Drawing.Size(323, 22)
        Me.txt_titel.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Titel:"
        '
        'txt_interpret
        '
        Me.txt_interpret.Location = New System.Drawing.Point(61, 6)
        Me.txt_interpret.Name = "txt_interpret"
        Me.txt_interpret.Size = New System.Drawing.Size(323, 22)
        Me.txt_interpret.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Interpret:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.cmd_meldung_send)
        Me.TabPage5.Controls.Add(Me.txt_meld_nachr)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Controls.Add(Me.txt_meld_typ)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.txt_meldung_lst)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(390, 143)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Meldung"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'cmd_meldung_send
        '
        Me.cmd_meldung_send.Location = New System.Drawing.Point(61, 111)
        Me.cmd_meldung_send.Name = "cmd_meldung_send"
        Me.cmd_meldung_send.Size = New System.Drawing.Size(323, 26)
        Me.cmd_meldung_send.TabIndex = 21
        Me.cmd_meldung_send.Text = "Absenden"
        Me.cmd_meldung_send.UseVisualStyleBackColor = True
        '
        'txt_meld_nachr
        '
        Me.txt_meld_nachr.Location = New System.Drawing.Point(61, 57)
        Me.txt_meld_nachr.Name = "txt_meld_nachr"
        Me.txt_meld_nachr.Size = New System.Drawing.Size(323, 48)
        Me.txt_meld_nachr.TabIndex = 20
        Me.txt_meld_nachr.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Nachricht:"
        '
        'txt_meld_typ
        '
        Me.txt_meld_typ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_meld_typ.Items.AddRange(New Object() {"Verkehrsunfall", "Verkehrsunfall+Umleitung", "Umleitung", "Rettungseinsatz+Umleitung", "Unwetter+Umleitung", "Störung im Betriebsablauf", "Linienausfall"})
        Me.txt_meld_typ.Location = New System.Drawing.Point(61, 31)
        Me.txt_meld_typ.Name = "txt_meld_typ"
        Me.txt_meld_typ.Size = New System.Drawing.Size(323, 21)
        Me.txt_meld_typ.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Typ:"
        '
        'txt_meldung_lst
        '
        Me.txt_meldung_lst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_meldung_lst.Items.AddRange(New Object() {"Leitstelle 1", "Leitstelle 2", "Leitstelle 3", "Leitstelle 4", "Leitstelle 5"})
        Me.txt_meldung_lst.Location = New System.Drawing.Point(61, 5)
        Me.txt_meldung_lst.Name = "txt_meldung_lst"
        Me.txt_meldung_lst.Size = New System.Drawing.Size(323, 21)
        Me.txt_meldung_lst.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Leitstelle:"
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(3, 178)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(398, 121)
        Me.ListBox1.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Controls.Add(Me.cmd_send_msg)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 311)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(398, 23)
        Me.Panel3.TabIndex = 7
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(317, 22)
        Me.TextBox1.TabIndex = 4
        '
        'cmd_send_msg
        '
        Me.cmd_send_msg.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmd_send_msg.Location = New System.Drawing.Point(323, 0)
        Me.cmd_send_msg.Name = "cmd_send_msg"
        Me.cmd_send_msg.Size = New System.Drawing.Size(75, 23)
        Me.cmd_send_msg.TabIndex = 5
        Me.cmd_send_msg.Text = "Senden"
        Me.cmd_send_msg.UseVisualStyleBackColor = True
        '
        'tim_server
        '
        Me.tim_server.Interval = 60000
        '
        'ProgressOverlay1
        '
        Me.ProgressOverlay1.backColor = System.Drawing.Color.White
        Me.ProgressOverlay1.Description = "0 von 0"
        Me.ProgressOverlay1.descriptionColor = System.Drawing.Color.Black
        Me.ProgressOverlay1.descriptionFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.ProgressOverlay1.frameColor = System.Drawing.Color.DarkGray
        Me.ProgressOverlay1.Owner = Me
        Me.ProgressOverlay1.progressState = dotNetBase.Windows.Forms.ProgressBarState.[Default]
        Me.ProgressOverlay1.Title = "Eine Aktion ist im Gange ..."
        Me.ProgressOverlay1.titleColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.ProgressOverlay1.titleFont = New System.Drawing.Font("Tahoma", 10.0!)
        '
        'ni_info
        '
        Me.ni_info.Icon = CType(resources.GetObject("ni_info.Icon"), System.Drawing.Icon)
        Me.ni_info.Text = "SimuReport Leitstelle"
        Me.ni_info.Visible = True
        '
        'MetroControlBox1
        '
        Me.MetroControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroControlBox1.FormHeight = 0
        Me.MetroControlBox1.FormWidth = 0
        Me.MetroControlBox1.Location = New System.Drawing.Point(610, 0)
        Me.MetroControlBox1.Name = "MetroControlBox1"
        Me.MetroControlBox1.Size = New System.Drawing.Size(110, 26)
        Me.MetroControlBox1.TabIndex = 20
        '
        'tim_reconnecthelper
        '
        Me.tim_reconnecthelper.Interval = 3000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmd_Infos, Me.cmd_fahrten, Me.ToolStripStatusLabel1, Me.cmd_ausklappen, Me.cmd_einklappen, Me.ToolStripStatusLabel2, Me.cmd_dfi, Me.ToolStripStatusLabel4, Me.lbl_lastmsg})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 478)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(780, 22)
        Me.StatusStrip1.TabIndex = 21
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'cmd_Infos
        '
        Me.cmd_Infos.Image = CType(resources.GetObject("cmd_Infos.Image"), System.Drawing.Image)
        Me.cmd_Infos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_Infos.Name = "cmd_Infos"
        Me.cmd_Infos.ShowDropDownArrow = False
        Me.cmd_Infos.Size = New System.Drawing.Size(106, 20)
        Me.cmd_Infos.Text = "Zeige alle Infos"
        '
        'cmd_fahrten
        '
        Me.cmd_fahrten.Image = CType(resources.GetObject("cmd_fahrten.Image"), System.Drawing.Image)
        Me.cmd_fahrten.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_fahrten.Name = "cmd_fahrten"
        Me.cmd_fahrten.ShowDropDownArrow = False
        Me.cmd_fahrten.Size = New System.Drawing.Size(120, 20)
        Me.cmd_fahrten.Text = "Zeige alle Fahrten"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'cmd_ausklappen
        '
        Me.cmd_ausklappen.Image = CType(resources.GetObject("cmd_ausklappen.Image"), System.Drawing.Image)
        Me.cmd_ausklappen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_ausklappen.Name = "cmd_ausklappen"
        Me.cmd_ausklappen.ShowDropDownArrow = False
        Me.cmd_ausklappen.Size = New System.Drawing.Size(110, 20)
        Me.cmd_ausklappen.Text = "alle Ausklappen"
        '
        'cmd_einklappen
        '
        Me.cmd_einklappen.Image = CType(resources.GetObject("cmd_einklappen.Image"), System.Drawing.Image)
        Me.cmd_einklappen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_einklappen.Name = "cmd_einklappen"
        Me.cmd_einklappen.ShowDropDownArrow = False
        Me.cmd_einklappen.Size = New System.Drawing.Size(106, 20)
        Me.cmd_einklappen.Text = "alle Einklappen"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'cmd_dfi
        '
        Me.cmd_dfi.Enabled = False
        Me.cmd_dfi.Image = CType(resources.GetObject("cmd_dfi.Image"), System.Drawing.Image)
        Me.cmd_dfi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd_dfi.Name = "cmd_dfi"
        Me.cmd_dfi.ShowDropDownArrow = False
        Me.cmd_dfi.Size = New System.Drawing.Size(139, 20)
        Me.cmd_dfi.Text = "DFI-Ansicht anzeigen"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel4.Text = "|"
        '
        'lbl_lastmsg
        '
        Me.lbl_lastmsg.Name = "lbl_lastmsg"
        Me.lbl_lastmsg.Size = New System.Drawing.Size(0, 17)
        '
        'DotProgressbar1
        '
        Me.DotProgressbar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DotProgressbar1.BackColor = System.Drawing.Color.White
        Me.DotProgressbar1.ForeColor = System.Drawing.Color.Red
        Me.DotProgressbar1.Location = New System.Drawing.Point(5, 21)
        Me.DotProgressbar1.Name = "DotProgressbar1"
        Me.DotProgressbar1.Size = New System.Drawing.Size(434, 10)
        Me.DotProgressbar1.TabIndex = 19
        Me.DotProgressbar1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 500)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MetroControlBox1)
        Me.Controls.Add(Me.DotProgressbar1)
        Me.Controls.Add(Me.cmd_lst)
        Me.Controls.Add(Me.cmd_hof_functions)
        Me.Controls.Add(Me.cmd_datei)
        Me.Controls.Add(Me.tlp_content)
        Me.Controls.Add(Me.GlassLabel1)
        Me.Controls.Add(Me.lbl_uhrzeit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(780, 500)
        Me.Name = "Form1"
        Me.Text = "Leitstellenverwaltung"
        CType(Me.cmd_datei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmd_hof_functions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmd_lst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms_datei.ResumeLayout(False)
        Me.cmd_hof_file.ResumeLayout(False)
        Me.cms_lst.ResumeLayout(False)
        Me.tlp_content.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
