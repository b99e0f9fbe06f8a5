Partial Class frmDetail
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetail))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnNew = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KommunikationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuerEintragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EintragLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbAktiv = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMutiert_am = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtErstellt_am = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtGueltigBis = New System.Windows.Forms.DateTimePicker()
        Me.dtGueltigAb = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.txtSuchbegriffe = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBeschreibung = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DokumenteAllgemein = New ThemenDokumente.Dokumente()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnKategorieauswahl = New System.Windows.Forms.Button()
        Me.clbNebenkategorien = New System.Windows.Forms.CheckedListBox()
        Me.lblNebenkategorie = New System.Windows.Forms.Label()
        Me.txtGueltigbis = New System.Windows.Forms.MaskedTextBox()
        Me.txtGueltigab = New System.Windows.Forms.MaskedTextBox()
        Me.txtMutierer = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbboxKategorie = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ThemaPerson1 = New ThemaPerson.ThemaPerson()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.txtIssueBemerkung = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbboxissueveraenderung = New System.Windows.Forms.ComboBox()
        Me.lblRelevanzVeraenderung = New System.Windows.Forms.Label()
        Me.cbboxRelevanzQUAVAREL = New System.Windows.Forms.ComboBox()
        Me.lblRelevanzQUAVAREL = New System.Windows.Forms.Label()
        Me.cbissue = New System.Windows.Forms.CheckBox()
        Me.lblIssue = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PnlSHUEditor = New System.Windows.Forms.Panel()
        Me.Entwicklungsdokumente = New ThemenDokumente.Dokumente()
        Me.ShuEditorEntwicklung = New RTFEditor.SHURTFEditor()
        Me.PnlAll = New System.Windows.Forms.Panel()
        Me.rtbDoc = New ExtendedRichTextBox.RichTextBoxPrintCtrl()
        Me.tsBtnPreview = New System.Windows.Forms.ToolStrip()
        Me.tsbtnSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.tsbtbPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnprint = New System.Windows.Forms.ToolStripButton()
        Me.pnlUebersicht = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TreeEntwicklung = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ÜbersichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnSaveEintrag = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAddEintrag = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnDeleteEintrag = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnEintragOverview = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnEintragAlles = New System.Windows.Forms.ToolStripButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TreeKommunikation = New System.Windows.Forms.TreeView()
        Me.ctxMenuKommunikation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeuerEintragToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EintragLöschenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UmbenennenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnKommunkationNeu = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnKommunikationDelete = New System.Windows.Forms.ToolStripButton()
        Me.TabControlKommunikation = New System.Windows.Forms.TabControl()
        Me.ctxMenuKommAuspraegung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeueAusprägungToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AusprägungLöschenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UmbenennenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PendenzenContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.C1Pendenzen = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnNewPendenz = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnDeletePendenz = New System.Windows.Forms.ToolStripButton()
        Me.StatusToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.tsbtnPrintPendenz = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.C1Journal = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EintragUmbenennenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PnlSHUEditor.SuspendLayout()
        Me.PnlAll.SuspendLayout()
        Me.tsBtnPreview.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip8.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ctxMenuKommunikation.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabControlKommunikation.SuspendLayout()
        Me.ctxMenuKommAuspraegung.SuspendLayout()
        Me.PendenzenContextMenuStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.C1Pendenzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.C1Journal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.TSBtnSave, Me.ToolStripSeparator1, Me.TSBtnCopy, Me.TSBtnNew, Me.TSBtnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1178, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSBtnQuit
        '
        Me.TSBtnQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnQuit.Image = CType(resources.GetObject("TSBtnQuit.Image"), System.Drawing.Image)
        Me.TSBtnQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnQuit.Name = "TSBtnQuit"
        Me.TSBtnQuit.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnQuit.Text = "ToolStripButton1"
        Me.TSBtnQuit.ToolTipText = "Anwendung beenden"
        '
        'TSBtnSave
        '
        Me.TSBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSave.Image = CType(resources.GetObject("TSBtnSave.Image"), System.Drawing.Image)
        Me.TSBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSave.Name = "TSBtnSave"
        Me.TSBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSave.Text = "ToolStripButton1"
        Me.TSBtnSave.ToolTipText = "Daten speichern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TSBtnCopy
        '
        Me.TSBtnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnCopy.Image = CType(resources.GetObject("TSBtnCopy.Image"), System.Drawing.Image)
        Me.TSBtnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnCopy.Name = "TSBtnCopy"
        Me.TSBtnCopy.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnCopy.Text = "ToolStripButton2"
        Me.TSBtnCopy.ToolTipText = "Datensatz kopieren"
        Me.TSBtnCopy.Visible = False
        '
        'TSBtnNew
        '
        Me.TSBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnNew.Image = CType(resources.GetObject("TSBtnNew.Image"), System.Drawing.Image)
        Me.TSBtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnNew.Name = "TSBtnNew"
        Me.TSBtnNew.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnNew.Text = "Neues Thema"
        Me.TSBtnNew.ToolTipText = "Neuer Datensatz"
        '
        'TSBtnDelete
        '
        Me.TSBtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnDelete.Image = CType(resources.GetObject("TSBtnDelete.Image"), System.Drawing.Image)
        Me.TSBtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnDelete.Name = "TSBtnDelete"
        Me.TSBtnDelete.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnDelete.Text = "Thema inaktivieren"
        Me.TSBtnDelete.ToolTipText = "Datensatz inaktivieren"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.KommunikationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1178, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'KommunikationToolStripMenuItem
        '
        Me.KommunikationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuerEintragToolStripMenuItem, Me.EintragLöschenToolStripMenuItem})
        Me.KommunikationToolStripMenuItem.Name = "KommunikationToolStripMenuItem"
        Me.KommunikationToolStripMenuItem.Size = New System.Drawing.Size(105, 20)
        Me.KommunikationToolStripMenuItem.Text = "&Kommunikation"
        Me.KommunikationToolStripMenuItem.Visible = False
        '
        'NeuerEintragToolStripMenuItem
        '
        Me.NeuerEintragToolStripMenuItem.Name = "NeuerEintragToolStripMenuItem"
        Me.NeuerEintragToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.NeuerEintragToolStripMenuItem.Text = "&Neuer Eintrag"
        '
        'EintragLöschenToolStripMenuItem
        '
        Me.EintragLöschenToolStripMenuItem.Name = "EintragLöschenToolStripMenuItem"
        Me.EintragLöschenToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EintragLöschenToolStripMenuItem.Text = "&Eintrag löschen"
        '
        'cbAktiv
        '
        Me.cbAktiv.AutoSize = True
        Me.cbAktiv.Location = New System.Drawing.Point(87, 282)
        Me.cbAktiv.Name = "cbAktiv"
        Me.cbAktiv.Size = New System.Drawing.Size(15, 14)
        Me.cbAktiv.TabIndex = 22
        Me.cbAktiv.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 282)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Aktiv"
        '
        'txtMutiert_am
        '
        Me.txtMutiert_am.Location = New System.Drawing.Point(241, 302)
        Me.txtMutiert_am.Name = "txtMutiert_am"
        Me.txtMutiert_am.ReadOnly = True
        Me.txtMutiert_am.Size = New System.Drawing.Size(91, 20)
        Me.txtMutiert_am.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(184, 305)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Mutiert am"
        '
        'txtErstellt_am
        '
        Me.txtErstellt_am.Location = New System.Drawing.Point(87, 302)
        Me.txtErstellt_am.Name = "txtErstellt_am"
        Me.txtErstellt_am.ReadOnly = True
        Me.txtErstellt_am.Size = New System.Drawing.Size(91, 20)
        Me.txtErstellt_am.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 305)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Erstellt am"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(215, 255)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "bis"
        '
        'dtGueltigBis
        '
        Me.dtGueltigBis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigBis.Location = New System.Drawing.Point(241, 253)
        Me.dtGueltigBis.Name = "dtGueltigBis"
        Me.dtGueltigBis.Size = New System.Drawing.Size(91, 20)
        Me.dtGueltigBis.TabIndex = 13
        Me.dtGueltigBis.TabStop = False
        '
        'dtGueltigAb
        '
        Me.dtGueltigAb.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigAb.Location = New System.Drawing.Point(87, 253)
        Me.dtGueltigAb.Name = "dtGueltigAb"
        Me.dtGueltigAb.Size = New System.Drawing.Size(100, 20)
        Me.dtGueltigAb.TabIndex = 12
        Me.dtGueltigAb.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Gültig ab"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(87, 19)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(245, 20)
        Me.txtTitel.TabIndex = 6
        '
        'txtSuchbegriffe
        '
        Me.txtSuchbegriffe.Location = New System.Drawing.Point(87, 193)
        Me.txtSuchbegriffe.Multiline = True
        Me.txtSuchbegriffe.Name = "txtSuchbegriffe"
        Me.txtSuchbegriffe.Size = New System.Drawing.Size(245, 53)
        Me.txtSuchbegriffe.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Titel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 195)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Suchbegriffe"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Beschreibung"
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.Location = New System.Drawing.Point(87, 123)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.Size = New System.Drawing.Size(245, 66)
        Me.txtBeschreibung.TabIndex = 8
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 49)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1178, 542)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.DokumenteAllgemein)
        Me.TabPage5.Controls.Add(Me.GroupBox4)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Allgemein"
        '
        'DokumenteAllgemein
        '
        Me.DokumenteAllgemein.ConnectionString = Nothing
        Me.DokumenteAllgemein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DokumenteAllgemein.Doktype = 0
        Me.DokumenteAllgemein.Location = New System.Drawing.Point(348, 0)
        Me.DokumenteAllgemein.Mitarbeiternr = 0
        Me.DokumenteAllgemein.Name = "DokumenteAllgemein"
        Me.DokumenteAllgemein.Size = New System.Drawing.Size(822, 344)
        Me.DokumenteAllgemein.TabIndex = 30
        Me.DokumenteAllgemein.TempFilePath = Nothing
        Me.DokumenteAllgemein.ThemaNr = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.btnKategorieauswahl)
        Me.GroupBox4.Controls.Add(Me.clbNebenkategorien)
        Me.GroupBox4.Controls.Add(Me.lblNebenkategorie)
        Me.GroupBox4.Controls.Add(Me.txtGueltigbis)
        Me.GroupBox4.Controls.Add(Me.txtGueltigab)
        Me.GroupBox4.Controls.Add(Me.txtTitel)
        Me.GroupBox4.Controls.Add(Me.txtMutierer)
        Me.GroupBox4.Controls.Add(Me.dtGueltigBis)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cbboxKategorie)
        Me.GroupBox4.Controls.Add(Me.dtGueltigAb)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cbAktiv)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtErstellt_am)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtBeschreibung)
        Me.GroupBox4.Controls.Add(Me.txtSuchbegriffe)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtMutiert_am)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(348, 344)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Thema"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(306, 70)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 23)
        Me.Button1.TabIndex = 32
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnKategorieauswahl
        '
        Me.btnKategorieauswahl.Location = New System.Drawing.Point(306, 41)
        Me.btnKategorieauswahl.Name = "btnKategorieauswahl"
        Me.btnKategorieauswahl.Size = New System.Drawing.Size(26, 23)
        Me.btnKategorieauswahl.TabIndex = 31
        Me.btnKategorieauswahl.Text = "..."
        Me.btnKategorieauswahl.UseVisualStyleBackColor = True
        '
        'clbNebenkategorien
        '
        Me.clbNebenkategorien.FormattingEnabled = True
        Me.clbNebenkategorien.Location = New System.Drawing.Point(87, 71)
        Me.clbNebenkategorien.Name = "clbNebenkategorien"
        Me.clbNebenkategorien.Size = New System.Drawing.Size(215, 49)
        Me.clbNebenkategorien.TabIndex = 30
        '
        'lblNebenkategorie
        '
        Me.lblNebenkategorie.AutoSize = True
        Me.lblNebenkategorie.Location = New System.Drawing.Point(15, 71)
        Me.lblNebenkategorie.Name = "lblNebenkategorie"
        Me.lblNebenkategorie.Size = New System.Drawing.Size(61, 13)
        Me.lblNebenkategorie.TabIndex = 29
        Me.lblNebenkategorie.Text = "Neben-Kat."
        '
        'txtGueltigbis
        '
        Me.txtGueltigbis.Location = New System.Drawing.Point(241, 253)
        Me.txtGueltigbis.Mask = "00/00/0000"
        Me.txtGueltigbis.Name = "txtGueltigbis"
        Me.txtGueltigbis.Size = New System.Drawing.Size(61, 20)
        Me.txtGueltigbis.TabIndex = 28
        Me.txtGueltigbis.ValidatingType = GetType(Date)
        '
        'txtGueltigab
        '
        Me.txtGueltigab.Location = New System.Drawing.Point(87, 252)
        Me.txtGueltigab.Mask = "00/00/0000"
        Me.txtGueltigab.Name = "txtGueltigab"
        Me.txtGueltigab.Size = New System.Drawing.Size(73, 20)
        Me.txtGueltigab.TabIndex = 27
        Me.txtGueltigab.ValidatingType = GetType(Date)
        '
        'txtMutierer
        '
        Me.txtMutierer.Location = New System.Drawing.Point(87, 318)
        Me.txtMutierer.Name = "txtMutierer"
        Me.txtMutierer.ReadOnly = True
        Me.txtMutierer.Size = New System.Drawing.Size(91, 20)
        Me.txtMutierer.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 321)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Mutiert durch"
        '
        'cbboxKategorie
        '
        Me.cbboxKategorie.FormattingEnabled = True
        Me.cbboxKategorie.Location = New System.Drawing.Point(87, 43)
        Me.cbboxKategorie.Name = "cbboxKategorie"
        Me.cbboxKategorie.Size = New System.Drawing.Size(213, 21)
        Me.cbboxKategorie.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Kategorie"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ThemaPerson1)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox7.Location = New System.Drawing.Point(0, 344)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(1170, 172)
        Me.GroupBox7.TabIndex = 29
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Beteiligte Personen"
        '
        'ThemaPerson1
        '
        Me.ThemaPerson1.ConnectionString = Nothing
        Me.ThemaPerson1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ThemaPerson1.Doktype = 0
        Me.ThemaPerson1.Location = New System.Drawing.Point(3, 16)
        Me.ThemaPerson1.Mitarbeiternr = 0
        Me.ThemaPerson1.Name = "ThemaPerson1"
        Me.ThemaPerson1.Size = New System.Drawing.Size(1164, 182)
        Me.ThemaPerson1.TabIndex = 0
        Me.ThemaPerson1.TempFilePath = Nothing
        Me.ThemaPerson1.ThemaNr = 0
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.txtIssueBemerkung)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Controls.Add(Me.cbboxissueveraenderung)
        Me.TabPage8.Controls.Add(Me.lblRelevanzVeraenderung)
        Me.TabPage8.Controls.Add(Me.cbboxRelevanzQUAVAREL)
        Me.TabPage8.Controls.Add(Me.lblRelevanzQUAVAREL)
        Me.TabPage8.Controls.Add(Me.cbissue)
        Me.TabPage8.Controls.Add(Me.lblIssue)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Issue"
        '
        'txtIssueBemerkung
        '
        Me.txtIssueBemerkung.Location = New System.Drawing.Point(141, 115)
        Me.txtIssueBemerkung.Multiline = True
        Me.txtIssueBemerkung.Name = "txtIssueBemerkung"
        Me.txtIssueBemerkung.Size = New System.Drawing.Size(343, 195)
        Me.txtIssueBemerkung.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 118)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Bemerkung"
        '
        'cbboxissueveraenderung
        '
        Me.cbboxissueveraenderung.FormattingEnabled = True
        Me.cbboxissueveraenderung.Location = New System.Drawing.Point(141, 81)
        Me.cbboxissueveraenderung.Name = "cbboxissueveraenderung"
        Me.cbboxissueveraenderung.Size = New System.Drawing.Size(121, 21)
        Me.cbboxissueveraenderung.TabIndex = 28
        '
        'lblRelevanzVeraenderung
        '
        Me.lblRelevanzVeraenderung.AutoSize = True
        Me.lblRelevanzVeraenderung.Location = New System.Drawing.Point(19, 84)
        Me.lblRelevanzVeraenderung.Name = "lblRelevanzVeraenderung"
        Me.lblRelevanzVeraenderung.Size = New System.Drawing.Size(116, 13)
        Me.lblRelevanzVeraenderung.TabIndex = 27
        Me.lblRelevanzVeraenderung.Text = "Relevanz Veränderung"
        '
        'cbboxRelevanzQUAVAREL
        '
        Me.cbboxRelevanzQUAVAREL.FormattingEnabled = True
        Me.cbboxRelevanzQUAVAREL.Location = New System.Drawing.Point(141, 52)
        Me.cbboxRelevanzQUAVAREL.Name = "cbboxRelevanzQUAVAREL"
        Me.cbboxRelevanzQUAVAREL.Size = New System.Drawing.Size(121, 21)
        Me.cbboxRelevanzQUAVAREL.TabIndex = 26
        '
        'lblRelevanzQUAVAREL
        '
        Me.lblRelevanzQUAVAREL.AutoSize = True
        Me.lblRelevanzQUAVAREL.Location = New System.Drawing.Point(19, 55)
        Me.lblRelevanzQUAVAREL.Name = "lblRelevanzQUAVAREL"
        Me.lblRelevanzQUAVAREL.Size = New System.Drawing.Size(76, 13)
        Me.lblRelevanzQUAVAREL.TabIndex = 25
        Me.lblRelevanzQUAVAREL.Text = "Relevanz QUAVAREL"
        '
        'cbissue
        '
        Me.cbissue.AutoSize = True
        Me.cbissue.Location = New System.Drawing.Point(141, 21)
        Me.cbissue.Name = "cbissue"
        Me.cbissue.Size = New System.Drawing.Size(15, 14)
        Me.cbissue.TabIndex = 24
        Me.cbissue.UseVisualStyleBackColor = True
        '
        'lblIssue
        '
        Me.lblIssue.AutoSize = True
        Me.lblIssue.Location = New System.Drawing.Point(19, 22)
        Me.lblIssue.Name = "lblIssue"
        Me.lblIssue.Size = New System.Drawing.Size(32, 13)
        Me.lblIssue.TabIndex = 23
        Me.lblIssue.Text = "Issue"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.PnlSHUEditor)
        Me.TabPage3.Controls.Add(Me.PnlAll)
        Me.TabPage3.Controls.Add(Me.pnlUebersicht)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Entwicklung"
        '
        'PnlSHUEditor
        '
        Me.PnlSHUEditor.Controls.Add(Me.Entwicklungsdokumente)
        Me.PnlSHUEditor.Controls.Add(Me.ShuEditorEntwicklung)
        Me.PnlSHUEditor.Location = New System.Drawing.Point(257, 41)
        Me.PnlSHUEditor.Name = "PnlSHUEditor"
        Me.PnlSHUEditor.Size = New System.Drawing.Size(535, 322)
        Me.PnlSHUEditor.TabIndex = 10
        '
        'Entwicklungsdokumente
        '
        Me.Entwicklungsdokumente.ConnectionString = Nothing
        Me.Entwicklungsdokumente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Entwicklungsdokumente.Doktype = 0
        Me.Entwicklungsdokumente.Location = New System.Drawing.Point(255, 0)
        Me.Entwicklungsdokumente.Mitarbeiternr = 0
        Me.Entwicklungsdokumente.Name = "Entwicklungsdokumente"
        Me.Entwicklungsdokumente.Size = New System.Drawing.Size(280, 322)
        Me.Entwicklungsdokumente.TabIndex = 10
        Me.Entwicklungsdokumente.TempFilePath = Nothing
        Me.Entwicklungsdokumente.ThemaNr = 0
        '
        'ShuEditorEntwicklung
        '
        Me.ShuEditorEntwicklung.Dock = System.Windows.Forms.DockStyle.Left
        Me.ShuEditorEntwicklung.Document = Nothing
        Me.ShuEditorEntwicklung.Font = New System.Drawing.Font("Futura Book", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShuEditorEntwicklung.Location = New System.Drawing.Point(0, 0)
        Me.ShuEditorEntwicklung.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ShuEditorEntwicklung.Name = "ShuEditorEntwicklung"
        Me.ShuEditorEntwicklung.Show_Filefunctions = False
        Me.ShuEditorEntwicklung.Size = New System.Drawing.Size(255, 322)
        Me.ShuEditorEntwicklung.TabIndex = 9
        '
        'PnlAll
        '
        Me.PnlAll.Controls.Add(Me.rtbDoc)
        Me.PnlAll.Controls.Add(Me.tsBtnPreview)
        Me.PnlAll.Location = New System.Drawing.Point(331, 370)
        Me.PnlAll.Name = "PnlAll"
        Me.PnlAll.Size = New System.Drawing.Size(233, 201)
        Me.PnlAll.TabIndex = 7
        Me.PnlAll.Visible = False
        '
        'rtbDoc
        '
        Me.rtbDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbDoc.Location = New System.Drawing.Point(0, 25)
        Me.rtbDoc.Name = "rtbDoc"
        Me.rtbDoc.Size = New System.Drawing.Size(233, 176)
        Me.rtbDoc.TabIndex = 4
        Me.rtbDoc.Text = ""
        '
        'tsBtnPreview
        '
        Me.tsBtnPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnSaveAs, Me.tsbtnPageSetup, Me.tsbtbPreview, Me.tsbtnprint})
        Me.tsBtnPreview.Location = New System.Drawing.Point(0, 0)
        Me.tsBtnPreview.Name = "tsBtnPreview"
        Me.tsBtnPreview.Size = New System.Drawing.Size(233, 25)
        Me.tsBtnPreview.TabIndex = 0
        Me.tsBtnPreview.Text = "ToolStrip2"
        '
        'tsbtnSaveAs
        '
        Me.tsbtnSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSaveAs.Image = CType(resources.GetObject("tsbtnSaveAs.Image"), System.Drawing.Image)
        Me.tsbtnSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSaveAs.Name = "tsbtnSaveAs"
        Me.tsbtnSaveAs.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSaveAs.Text = "Speichern unter"
        '
        'tsbtnPageSetup
        '
        Me.tsbtnPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPageSetup.Image = CType(resources.GetObject("tsbtnPageSetup.Image"), System.Drawing.Image)
        Me.tsbtnPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPageSetup.Name = "tsbtnPageSetup"
        Me.tsbtnPageSetup.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnPageSetup.Text = "Seite einrichten"
        '
        'tsbtbPreview
        '
        Me.tsbtbPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtbPreview.Image = CType(resources.GetObject("tsbtbPreview.Image"), System.Drawing.Image)
        Me.tsbtbPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtbPreview.Name = "tsbtbPreview"
        Me.tsbtbPreview.Size = New System.Drawing.Size(23, 22)
        Me.tsbtbPreview.Text = "Vorschau"
        '
        'tsbtnprint
        '
        Me.tsbtnprint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnprint.Image = CType(resources.GetObject("tsbtnprint.Image"), System.Drawing.Image)
        Me.tsbtnprint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnprint.Name = "tsbtnprint"
        Me.tsbtnprint.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnprint.Text = "Drucken"
        '
        'pnlUebersicht
        '
        Me.pnlUebersicht.AutoScroll = True
        Me.pnlUebersicht.Location = New System.Drawing.Point(653, 16)
        Me.pnlUebersicht.Name = "pnlUebersicht"
        Me.pnlUebersicht.Size = New System.Drawing.Size(517, 500)
        Me.pnlUebersicht.TabIndex = 6
        Me.pnlUebersicht.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TreeEntwicklung)
        Me.GroupBox6.Controls.Add(Me.ToolStrip8)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(242, 516)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        '
        'TreeEntwicklung
        '
        Me.TreeEntwicklung.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeEntwicklung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeEntwicklung.FullRowSelect = True
        Me.TreeEntwicklung.HideSelection = False
        Me.TreeEntwicklung.ImageIndex = 0
        Me.TreeEntwicklung.ImageList = Me.ImageList1
        Me.TreeEntwicklung.Location = New System.Drawing.Point(3, 41)
        Me.TreeEntwicklung.Name = "TreeEntwicklung"
        Me.TreeEntwicklung.SelectedImageIndex = 0
        Me.TreeEntwicklung.Size = New System.Drawing.Size(236, 472)
        Me.TreeEntwicklung.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÜbersichtToolStripMenuItem, Me.AllesToolStripMenuItem, Me.ToolStripMenuItem1, Me.EintragUmbenennenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(186, 98)
        '
        'ÜbersichtToolStripMenuItem
        '
        Me.ÜbersichtToolStripMenuItem.Name = "ÜbersichtToolStripMenuItem"
        Me.ÜbersichtToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ÜbersichtToolStripMenuItem.Text = "Übersicht"
        '
        'AllesToolStripMenuItem
        '
        Me.AllesToolStripMenuItem.Name = "AllesToolStripMenuItem"
        Me.AllesToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AllesToolStripMenuItem.Text = "Alles"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "write-document-icon.png")
        Me.ImageList1.Images.SetKeyName(1, "Architecture-info-icon.png")
        '
        'ToolStrip8
        '
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnSaveEintrag, Me.tsbtnAddEintrag, Me.tsbtnDeleteEintrag, Me.ToolStripSeparator2, Me.tsbtnEintragOverview, Me.tsbtnEintragAlles})
        Me.ToolStrip8.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(236, 25)
        Me.ToolStrip8.TabIndex = 1
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'tsbtnSaveEintrag
        '
        Me.tsbtnSaveEintrag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSaveEintrag.Image = CType(resources.GetObject("tsbtnSaveEintrag.Image"), System.Drawing.Image)
        Me.tsbtnSaveEintrag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSaveEintrag.Name = "tsbtnSaveEintrag"
        Me.tsbtnSaveEintrag.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSaveEintrag.Text = "Daten speichern"
        Me.tsbtnSaveEintrag.Visible = False
        '
        'tsbtnAddEintrag
        '
        Me.tsbtnAddEintrag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAddEintrag.Image = CType(resources.GetObject("tsbtnAddEintrag.Image"), System.Drawing.Image)
        Me.tsbtnAddEintrag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAddEintrag.Name = "tsbtnAddEintrag"
        Me.tsbtnAddEintrag.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnAddEintrag.Text = "Neuer Eintrag"
        '
        'tsbtnDeleteEintrag
        '
        Me.tsbtnDeleteEintrag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDeleteEintrag.Image = CType(resources.GetObject("tsbtnDeleteEintrag.Image"), System.Drawing.Image)
        Me.tsbtnDeleteEintrag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDeleteEintrag.Name = "tsbtnDeleteEintrag"
        Me.tsbtnDeleteEintrag.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnDeleteEintrag.Text = "Eintrag inaktivieren"
        Me.tsbtnDeleteEintrag.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnEintragOverview
        '
        Me.tsbtnEintragOverview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnEintragOverview.Image = CType(resources.GetObject("tsbtnEintragOverview.Image"), System.Drawing.Image)
        Me.tsbtnEintragOverview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnEintragOverview.Name = "tsbtnEintragOverview"
        Me.tsbtnEintragOverview.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnEintragOverview.Text = "Übersicht"
        '
        'tsbtnEintragAlles
        '
        Me.tsbtnEintragAlles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnEintragAlles.Image = CType(resources.GetObject("tsbtnEintragAlles.Image"), System.Drawing.Image)
        Me.tsbtnEintragAlles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnEintragAlles.Name = "tsbtnEintragAlles"
        Me.tsbtnEintragAlles.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnEintragAlles.Text = "Alles"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.SplitContainer1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Kommunikation"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControlKommunikation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.StatusStrip1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1170, 516)
        Me.SplitContainer1.SplitterDistance = 211
        Me.SplitContainer1.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TreeKommunikation)
        Me.GroupBox2.Controls.Add(Me.ToolStrip2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(211, 516)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kommunikation"
        '
        'TreeKommunikation
        '
        Me.TreeKommunikation.ContextMenuStrip = Me.ctxMenuKommunikation
        Me.TreeKommunikation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeKommunikation.FullRowSelect = True
        Me.TreeKommunikation.HideSelection = False
        Me.TreeKommunikation.ImageIndex = 0
        Me.TreeKommunikation.ImageList = Me.ImageList1
        Me.TreeKommunikation.Location = New System.Drawing.Point(3, 41)
        Me.TreeKommunikation.Name = "TreeKommunikation"
        Me.TreeKommunikation.SelectedImageIndex = 0
        Me.TreeKommunikation.Size = New System.Drawing.Size(205, 472)
        Me.TreeKommunikation.TabIndex = 0
        '
        'ctxMenuKommunikation
        '
        Me.ctxMenuKommunikation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuerEintragToolStripMenuItem1, Me.EintragLöschenToolStripMenuItem1, Me.UmbenennenToolStripMenuItem1})
        Me.ctxMenuKommunikation.Name = "ctxMenuKommunikation"
        Me.ctxMenuKommunikation.Size = New System.Drawing.Size(156, 70)
        '
        'NeuerEintragToolStripMenuItem1
        '
        Me.NeuerEintragToolStripMenuItem1.Name = "NeuerEintragToolStripMenuItem1"
        Me.NeuerEintragToolStripMenuItem1.Size = New System.Drawing.Size(155, 22)
        Me.NeuerEintragToolStripMenuItem1.Text = "&Neuer Eintrag"
        '
        'EintragLöschenToolStripMenuItem1
        '
        Me.EintragLöschenToolStripMenuItem1.Name = "EintragLöschenToolStripMenuItem1"
        Me.EintragLöschenToolStripMenuItem1.Size = New System.Drawing.Size(155, 22)
        Me.EintragLöschenToolStripMenuItem1.Text = "&Eintrag löschen"
        '
        'UmbenennenToolStripMenuItem1
        '
        Me.UmbenennenToolStripMenuItem1.Name = "UmbenennenToolStripMenuItem1"
        Me.UmbenennenToolStripMenuItem1.Size = New System.Drawing.Size(155, 22)
        Me.UmbenennenToolStripMenuItem1.Text = "&Umbenennen"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnKommunkationNeu, Me.tsbtnKommunikationDelete})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(205, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsbtnKommunkationNeu
        '
        Me.tsbtnKommunkationNeu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnKommunkationNeu.Image = CType(resources.GetObject("tsbtnKommunkationNeu.Image"), System.Drawing.Image)
        Me.tsbtnKommunkationNeu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnKommunkationNeu.Name = "tsbtnKommunkationNeu"
        Me.tsbtnKommunkationNeu.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnKommunkationNeu.Text = "Neuer Eintrag"
        '
        'tsbtnKommunikationDelete
        '
        Me.tsbtnKommunikationDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnKommunikationDelete.Image = CType(resources.GetObject("tsbtnKommunikationDelete.Image"), System.Drawing.Image)
        Me.tsbtnKommunikationDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnKommunikationDelete.Name = "tsbtnKommunikationDelete"
        Me.tsbtnKommunikationDelete.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnKommunikationDelete.Text = "Eintrag inaktivieren"
        '
        'TabControlKommunikation
        '
        Me.TabControlKommunikation.ContextMenuStrip = Me.ctxMenuKommAuspraegung
        Me.TabControlKommunikation.Controls.Add(Me.TabPage2)
        Me.TabControlKommunikation.Controls.Add(Me.TabPage7)
        Me.TabControlKommunikation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlKommunikation.Location = New System.Drawing.Point(0, 0)
        Me.TabControlKommunikation.Name = "TabControlKommunikation"
        Me.TabControlKommunikation.SelectedIndex = 0
        Me.TabControlKommunikation.Size = New System.Drawing.Size(955, 494)
        Me.TabControlKommunikation.TabIndex = 1
        '
        'ctxMenuKommAuspraegung
        '
        Me.ctxMenuKommAuspraegung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueAusprägungToolStripMenuItem1, Me.AusprägungLöschenToolStripMenuItem1, Me.UmbenennenToolStripMenuItem})
        Me.ctxMenuKommAuspraegung.Name = "ctxMenuKommAuspraegung"
        Me.ctxMenuKommAuspraegung.Size = New System.Drawing.Size(184, 70)
        '
        'NeueAusprägungToolStripMenuItem1
        '
        Me.NeueAusprägungToolStripMenuItem1.Name = "NeueAusprägungToolStripMenuItem1"
        Me.NeueAusprägungToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.NeueAusprägungToolStripMenuItem1.Text = "&Neue Ausprägung"
        '
        'AusprägungLöschenToolStripMenuItem1
        '
        Me.AusprägungLöschenToolStripMenuItem1.Name = "AusprägungLöschenToolStripMenuItem1"
        Me.AusprägungLöschenToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.AusprägungLöschenToolStripMenuItem1.Text = "&Ausprägung löschen"
        '
        'UmbenennenToolStripMenuItem
        '
        Me.UmbenennenToolStripMenuItem.Name = "UmbenennenToolStripMenuItem"
        Me.UmbenennenToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.UmbenennenToolStripMenuItem.Text = "&Umbenennen"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.ContextMenuStrip = Me.PendenzenContextMenuStrip
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(947, 468)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Ausprägung 1"
        '
        'PendenzenContextMenuStrip
        '
        Me.PendenzenContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnzeigenToolStripMenuItem, Me.NeuToolStripMenuItem, Me.LöschenToolStripMenuItem})
        Me.PendenzenContextMenuStrip.Name = "PendenzenContextMenuStrip"
        Me.PendenzenContextMenuStrip.Size = New System.Drawing.Size(124, 70)
        '
        'AnzeigenToolStripMenuItem
        '
        Me.AnzeigenToolStripMenuItem.Name = "AnzeigenToolStripMenuItem"
        Me.AnzeigenToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.AnzeigenToolStripMenuItem.Text = "&Anzeigen"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.NeuToolStripMenuItem.Text = "&Neu"
        '
        'LöschenToolStripMenuItem
        '
        Me.LöschenToolStripMenuItem.Name = "LöschenToolStripMenuItem"
        Me.LöschenToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.LöschenToolStripMenuItem.Text = "&Löschen"
        Me.LöschenToolStripMenuItem.Visible = False
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(947, 468)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Ausprägung 2"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 494)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(955, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.C1Pendenzen)
        Me.TabPage6.Controls.Add(Me.ToolStrip3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage6.TabIndex = 7
        Me.TabPage6.Text = "Pendenzen"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'C1Pendenzen
        '
        Me.C1Pendenzen.AlternatingRows = True
        Me.C1Pendenzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Pendenzen.FetchRowStyles = True
        Me.C1Pendenzen.FilterBar = True
        Me.C1Pendenzen.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Pendenzen.Images.Add(CType(resources.GetObject("C1Pendenzen.Images"), System.Drawing.Image))
        Me.C1Pendenzen.Location = New System.Drawing.Point(0, 25)
        Me.C1Pendenzen.Name = "C1Pendenzen"
        Me.C1Pendenzen.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Pendenzen.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Pendenzen.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Pendenzen.PrintInfo.PageSettings = CType(resources.GetObject("C1Pendenzen.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Pendenzen.Size = New System.Drawing.Size(1170, 491)
        Me.C1Pendenzen.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Pendenzen.TabIndex = 13
        Me.C1Pendenzen.Text = "C1TrueDBGrid1"
        Me.C1Pendenzen.PropBag = resources.GetString("C1Pendenzen.PropBag")
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnNewPendenz, Me.tsbtnDeletePendenz, Me.StatusToolStripComboBox, Me.tsbtnPrintPendenz, Me.ToolStripButton7})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(1170, 25)
        Me.ToolStrip3.TabIndex = 8
        Me.ToolStrip3.Text = "Toolstrip Vertragspartner"
        '
        'tsbtnNewPendenz
        '
        Me.tsbtnNewPendenz.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnNewPendenz.Image = CType(resources.GetObject("tsbtnNewPendenz.Image"), System.Drawing.Image)
        Me.tsbtnNewPendenz.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnNewPendenz.Name = "tsbtnNewPendenz"
        Me.tsbtnNewPendenz.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnNewPendenz.Text = "Neuer Datensatz"
        Me.tsbtnNewPendenz.ToolTipText = "Neuer Datensatz"
        '
        'tsbtnDeletePendenz
        '
        Me.tsbtnDeletePendenz.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDeletePendenz.Image = CType(resources.GetObject("tsbtnDeletePendenz.Image"), System.Drawing.Image)
        Me.tsbtnDeletePendenz.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDeletePendenz.Name = "tsbtnDeletePendenz"
        Me.tsbtnDeletePendenz.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnDeletePendenz.Text = "Datensatz inaktivieren"
        Me.tsbtnDeletePendenz.ToolTipText = "Datensatz inaktivieren"
        '
        'StatusToolStripComboBox
        '
        Me.StatusToolStripComboBox.Items.AddRange(New Object() {"Alle Pendenzen", "Offen/In Bearbeitung", "Offen", "In Bearbeitung", "Erledigt", "Hinfällig"})
        Me.StatusToolStripComboBox.Name = "StatusToolStripComboBox"
        Me.StatusToolStripComboBox.Size = New System.Drawing.Size(121, 25)
        '
        'tsbtnPrintPendenz
        '
        Me.tsbtnPrintPendenz.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPrintPendenz.Image = CType(resources.GetObject("tsbtnPrintPendenz.Image"), System.Drawing.Image)
        Me.tsbtnPrintPendenz.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPrintPendenz.Name = "tsbtnPrintPendenz"
        Me.tsbtnPrintPendenz.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnPrintPendenz.Text = "Drucken"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Text = "Excel-Export"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.C1Journal)
        Me.TabPage1.Controls.Add(Me.ToolStrip7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1170, 516)
        Me.TabPage1.TabIndex = 6
        Me.TabPage1.Text = "Journal"
        '
        'C1Journal
        '
        Me.C1Journal.AllowDrop = True
        Me.C1Journal.AlternatingRows = True
        Me.C1Journal.ContextMenuStrip = Me.ContextMenuStrip1
        Me.C1Journal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Journal.FetchRowStyles = True
        Me.C1Journal.FilterBar = True
        Me.C1Journal.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Journal.Images.Add(CType(resources.GetObject("C1Journal.Images"), System.Drawing.Image))
        Me.C1Journal.Location = New System.Drawing.Point(0, 25)
        Me.C1Journal.Name = "C1Journal"
        Me.C1Journal.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Journal.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Journal.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Journal.PrintInfo.PageSettings = CType(resources.GetObject("C1Journal.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Journal.Size = New System.Drawing.Size(1170, 491)
        Me.C1Journal.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Journal.TabIndex = 10
        Me.C1Journal.Text = "C1TrueDBGrid1"
        Me.C1Journal.PropBag = resources.GetString("C1Journal.PropBag")
        '
        'ToolStrip7
        '
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton20, Me.ToolStripButton21})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(1170, 25)
        Me.ToolStrip7.TabIndex = 7
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton20.Text = "Neuer Datensatz"
        Me.ToolStripButton20.ToolTipText = "Neuer Datensatz"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton21.Text = "Datensatz inaktivieren"
        Me.ToolStripButton21.ToolTipText = "Datensatz inaktivieren"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 6)
        '
        'EintragUmbenennenToolStripMenuItem
        '
        Me.EintragUmbenennenToolStripMenuItem.Name = "EintragUmbenennenToolStripMenuItem"
        Me.EintragUmbenennenToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.EintragUmbenennenToolStripMenuItem.Text = "Eintrag umbenennen"
        '
        'frmDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1178, 591)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDetail"
        Me.Text = "Thema/Issue"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.PnlSHUEditor.ResumeLayout(False)
        Me.PnlAll.ResumeLayout(False)
        Me.PnlAll.PerformLayout()
        Me.tsBtnPreview.ResumeLayout(False)
        Me.tsBtnPreview.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ctxMenuKommunikation.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControlKommunikation.ResumeLayout(False)
        Me.ctxMenuKommAuspraegung.ResumeLayout(False)
        Me.PendenzenContextMenuStrip.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.C1Pendenzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.C1Journal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
