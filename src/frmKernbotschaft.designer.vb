<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKernbotschaft
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKernbotschaft))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KommunikationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuerEintragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EintragLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton
        Me.TSBtnSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TSBtnNew = New System.Windows.Forms.ToolStripButton
        Me.TSBtnCopy = New System.Windows.Forms.ToolStripButton
        Me.TSBtnDelete = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.clbThemengruppe = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.clbAnspruchsgruppe = New System.Windows.Forms.CheckedListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.clbAbsender = New System.Windows.Forms.CheckedListBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtArtikel = New System.Windows.Forms.TextBox
        Me.ShurtfEditor1 = New RTFEditor.SHURTFEditor
        Me.Allgemein = New System.Windows.Forms.GroupBox
        Me.txtGueltigbis = New System.Windows.Forms.MaskedTextBox
        Me.txtGueltigab = New System.Windows.Forms.MaskedTextBox
        Me.txtMutierer = New System.Windows.Forms.TextBox
        Me.dtGueltigBis = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtGueltigAb = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbAktiv = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtErstellt_am = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMutiert_am = New System.Windows.Forms.TextBox
        Me.txtBeschreibung = New System.Windows.Forms.TextBox
        Me.txtSuchbegriffe = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTitel = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.rbaktiveBotschaft = New System.Windows.Forms.RadioButton
        Me.rbReaktiveBotschaft = New System.Windows.Forms.RadioButton
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Allgemein.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.KommunikationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(873, 24)
        Me.MenuStrip1.TabIndex = 7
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
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.TSBtnSave, Me.ToolStripSeparator1, Me.TSBtnNew, Me.TSBtnCopy, Me.TSBtnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(873, 25)
        Me.ToolStrip1.TabIndex = 8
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
        'TSBtnNew
        '
        Me.TSBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnNew.Image = CType(resources.GetObject("TSBtnNew.Image"), System.Drawing.Image)
        Me.TSBtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnNew.Name = "TSBtnNew"
        Me.TSBtnNew.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnNew.Text = "Neues Thema"
        Me.TSBtnNew.ToolTipText = "Neuer Datensatz"
        Me.TSBtnNew.Visible = False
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
        'TSBtnDelete
        '
        Me.TSBtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnDelete.Image = CType(resources.GetObject("TSBtnDelete.Image"), System.Drawing.Image)
        Me.TSBtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnDelete.Name = "TSBtnDelete"
        Me.TSBtnDelete.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnDelete.Text = "Thema inaktivieren"
        Me.TSBtnDelete.ToolTipText = "Datensatz inaktivieren"
        Me.TSBtnDelete.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 49)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(873, 502)
        Me.TabControl1.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(865, 476)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Kernbotschaft"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Allgemein)
        Me.SplitContainer1.Size = New System.Drawing.Size(859, 470)
        Me.SplitContainer1.SplitterDistance = 286
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.clbThemengruppe)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 264)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(286, 206)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Themengruppen"
        '
        'clbThemengruppe
        '
        Me.clbThemengruppe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbThemengruppe.FormattingEnabled = True
        Me.clbThemengruppe.Items.AddRange(New Object() {"Unsere Bank allgemein / Zahlen, Fakten", "Wirtschaftsthemen", "Gesellschaftliches Engagement, Sponsoring", "Geweinnbeteilugung Kanton / Steuern", "Staatsgarantie / politische Aufsicht", "Produkte / Dienstleistungen", "QUAVAREL als Arbeitgeberin / Ausbildnerin", "Sicherheit", "Politische Themen im Bereich Bank", "Nachhaltigkeit / Umweltschutz"})
        Me.clbThemengruppe.Location = New System.Drawing.Point(3, 16)
        Me.clbThemengruppe.Name = "clbThemengruppe"
        Me.clbThemengruppe.Size = New System.Drawing.Size(280, 187)
        Me.clbThemengruppe.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.clbAnspruchsgruppe)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(286, 132)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Anspruchsgruppen"
        '
        'clbAnspruchsgruppe
        '
        Me.clbAnspruchsgruppe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbAnspruchsgruppe.FormattingEnabled = True
        Me.clbAnspruchsgruppe.Items.AddRange(New Object() {"Unternehmenr / Unternehmensleiter", "Vertreter aus Wirtschaftverband", "Vertreter aus Gewerbeverband", "Kantonsrat / Regierungsrat", "Vertreter aus Kantonsverwaltung", "Vertreter aus Gemeindebehörde", "Vertreter aus Schulberhörde"})
        Me.clbAnspruchsgruppe.Location = New System.Drawing.Point(3, 16)
        Me.clbAnspruchsgruppe.Name = "clbAnspruchsgruppe"
        Me.clbAnspruchsgruppe.Size = New System.Drawing.Size(280, 113)
        Me.clbAnspruchsgruppe.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.clbAbsender)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(286, 132)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Absender"
        '
        'clbAbsender
        '
        Me.clbAbsender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbAbsender.FormattingEnabled = True
        Me.clbAbsender.Items.AddRange(New Object() {"Bankrat", "Geschäftsleitung", "Leadership-Team", "Direktion / Kader"})
        Me.clbAbsender.Location = New System.Drawing.Point(3, 16)
        Me.clbAbsender.Name = "clbAbsender"
        Me.clbAbsender.Size = New System.Drawing.Size(280, 113)
        Me.clbAbsender.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtArtikel)
        Me.GroupBox4.Controls.Add(Me.ShurtfEditor1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 210)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(569, 260)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Artikel"
        '
        'txtArtikel
        '
        Me.txtArtikel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtArtikel.Location = New System.Drawing.Point(3, 16)
        Me.txtArtikel.Multiline = True
        Me.txtArtikel.Name = "txtArtikel"
        Me.txtArtikel.Size = New System.Drawing.Size(563, 241)
        Me.txtArtikel.TabIndex = 14
        '
        'ShurtfEditor1
        '
        Me.ShurtfEditor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShurtfEditor1.Document = Nothing
        Me.ShurtfEditor1.Font = New System.Drawing.Font("Futura Book", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShurtfEditor1.Location = New System.Drawing.Point(3, 16)
        Me.ShurtfEditor1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ShurtfEditor1.Name = "ShurtfEditor1"
        Me.ShurtfEditor1.Show_Filefunctions = False
        Me.ShurtfEditor1.Size = New System.Drawing.Size(563, 241)
        Me.ShurtfEditor1.TabIndex = 13
        '
        'Allgemein
        '
        Me.Allgemein.Controls.Add(Me.rbReaktiveBotschaft)
        Me.Allgemein.Controls.Add(Me.rbaktiveBotschaft)
        Me.Allgemein.Controls.Add(Me.txtGueltigbis)
        Me.Allgemein.Controls.Add(Me.txtGueltigab)
        Me.Allgemein.Controls.Add(Me.txtMutierer)
        Me.Allgemein.Controls.Add(Me.dtGueltigBis)
        Me.Allgemein.Controls.Add(Me.Label5)
        Me.Allgemein.Controls.Add(Me.Label7)
        Me.Allgemein.Controls.Add(Me.dtGueltigAb)
        Me.Allgemein.Controls.Add(Me.Label8)
        Me.Allgemein.Controls.Add(Me.cbAktiv)
        Me.Allgemein.Controls.Add(Me.Label6)
        Me.Allgemein.Controls.Add(Me.txtErstellt_am)
        Me.Allgemein.Controls.Add(Me.Label11)
        Me.Allgemein.Controls.Add(Me.Label9)
        Me.Allgemein.Controls.Add(Me.txtMutiert_am)
        Me.Allgemein.Controls.Add(Me.txtBeschreibung)
        Me.Allgemein.Controls.Add(Me.txtSuchbegriffe)
        Me.Allgemein.Controls.Add(Me.Label2)
        Me.Allgemein.Controls.Add(Me.Label3)
        Me.Allgemein.Controls.Add(Me.txtTitel)
        Me.Allgemein.Controls.Add(Me.Label1)
        Me.Allgemein.Dock = System.Windows.Forms.DockStyle.Top
        Me.Allgemein.Location = New System.Drawing.Point(0, 0)
        Me.Allgemein.Name = "Allgemein"
        Me.Allgemein.Size = New System.Drawing.Size(569, 210)
        Me.Allgemein.TabIndex = 11
        Me.Allgemein.TabStop = False
        Me.Allgemein.Text = "Allgemein"
        '
        'txtGueltigbis
        '
        Me.txtGueltigbis.Location = New System.Drawing.Point(238, 174)
        Me.txtGueltigbis.Mask = "00/00/0000"
        Me.txtGueltigbis.Name = "txtGueltigbis"
        Me.txtGueltigbis.Size = New System.Drawing.Size(61, 20)
        Me.txtGueltigbis.TabIndex = 42
        Me.txtGueltigbis.ValidatingType = GetType(Date)
        '
        'txtGueltigab
        '
        Me.txtGueltigab.Location = New System.Drawing.Point(84, 173)
        Me.txtGueltigab.Mask = "00/00/0000"
        Me.txtGueltigab.Name = "txtGueltigab"
        Me.txtGueltigab.Size = New System.Drawing.Size(73, 20)
        Me.txtGueltigab.TabIndex = 41
        Me.txtGueltigab.ValidatingType = GetType(Date)
        '
        'txtMutierer
        '
        Me.txtMutierer.Location = New System.Drawing.Point(418, 95)
        Me.txtMutierer.Name = "txtMutierer"
        Me.txtMutierer.ReadOnly = True
        Me.txtMutierer.Size = New System.Drawing.Size(91, 20)
        Me.txtMutierer.TabIndex = 40
        '
        'dtGueltigBis
        '
        Me.dtGueltigBis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigBis.Location = New System.Drawing.Point(238, 174)
        Me.dtGueltigBis.Name = "dtGueltigBis"
        Me.dtGueltigBis.Size = New System.Drawing.Size(91, 20)
        Me.dtGueltigBis.TabIndex = 31
        Me.dtGueltigBis.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(346, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Mutiert durch"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(212, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "bis"
        '
        'dtGueltigAb
        '
        Me.dtGueltigAb.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtGueltigAb.Location = New System.Drawing.Point(84, 174)
        Me.dtGueltigAb.Name = "dtGueltigAb"
        Me.dtGueltigAb.Size = New System.Drawing.Size(100, 20)
        Me.dtGueltigAb.TabIndex = 30
        Me.dtGueltigAb.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(346, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Erstellt am"
        '
        'cbAktiv
        '
        Me.cbAktiv.AutoSize = True
        Me.cbAktiv.Location = New System.Drawing.Point(418, 24)
        Me.cbAktiv.Name = "cbAktiv"
        Me.cbAktiv.Size = New System.Drawing.Size(15, 14)
        Me.cbAktiv.TabIndex = 38
        Me.cbAktiv.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Gültig ab"
        '
        'txtErstellt_am
        '
        Me.txtErstellt_am.Location = New System.Drawing.Point(418, 44)
        Me.txtErstellt_am.Name = "txtErstellt_am"
        Me.txtErstellt_am.ReadOnly = True
        Me.txtErstellt_am.Size = New System.Drawing.Size(91, 20)
        Me.txtErstellt_am.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(346, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Aktiv"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(346, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Mutiert am"
        '
        'txtMutiert_am
        '
        Me.txtMutiert_am.Location = New System.Drawing.Point(418, 70)
        Me.txtMutiert_am.Name = "txtMutiert_am"
        Me.txtMutiert_am.ReadOnly = True
        Me.txtMutiert_am.Size = New System.Drawing.Size(91, 20)
        Me.txtMutiert_am.TabIndex = 36
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.Location = New System.Drawing.Point(84, 45)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.Size = New System.Drawing.Size(245, 66)
        Me.txtBeschreibung.TabIndex = 12
        '
        'txtSuchbegriffe
        '
        Me.txtSuchbegriffe.Location = New System.Drawing.Point(84, 115)
        Me.txtSuchbegriffe.Multiline = True
        Me.txtSuchbegriffe.Name = "txtSuchbegriffe"
        Me.txtSuchbegriffe.Size = New System.Drawing.Size(245, 53)
        Me.txtSuchbegriffe.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Beschreibung"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Suchbegriffe"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(84, 19)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(245, 20)
        Me.txtTitel.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Titel"
        '
        'rbaktiveBotschaft
        '
        Me.rbaktiveBotschaft.AutoSize = True
        Me.rbaktiveBotschaft.Location = New System.Drawing.Point(349, 155)
        Me.rbaktiveBotschaft.Name = "rbaktiveBotschaft"
        Me.rbaktiveBotschaft.Size = New System.Drawing.Size(103, 17)
        Me.rbaktiveBotschaft.TabIndex = 43
        Me.rbaktiveBotschaft.TabStop = True
        Me.rbaktiveBotschaft.Text = "Aktive Botschaft"
        Me.rbaktiveBotschaft.UseVisualStyleBackColor = True
        '
        'rbReaktiveBotschaft
        '
        Me.rbReaktiveBotschaft.AutoSize = True
        Me.rbReaktiveBotschaft.Location = New System.Drawing.Point(349, 178)
        Me.rbReaktiveBotschaft.Name = "rbReaktiveBotschaft"
        Me.rbReaktiveBotschaft.Size = New System.Drawing.Size(116, 17)
        Me.rbReaktiveBotschaft.TabIndex = 44
        Me.rbReaktiveBotschaft.TabStop = True
        Me.rbReaktiveBotschaft.Text = "Reaktive Botschaft"
        Me.rbReaktiveBotschaft.UseVisualStyleBackColor = True
        '
        'frmKernbotschaft
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 551)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKernbotschaft"
        Me.Text = "Kernbotschaft"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Allgemein.ResumeLayout(False)
        Me.Allgemein.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KommunikationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerEintragToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EintragLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents clbThemengruppe As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents clbAnspruchsgruppe As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents clbAbsender As System.Windows.Forms.CheckedListBox
    Friend WithEvents Allgemein As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents txtSuchbegriffe As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ShurtfEditor1 As RTFEditor.SHURTFEditor
    Friend WithEvents txtGueltigbis As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtGueltigab As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMutierer As System.Windows.Forms.TextBox
    Friend WithEvents dtGueltigBis As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtGueltigAb As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtErstellt_am As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMutiert_am As System.Windows.Forms.TextBox
    Friend WithEvents txtArtikel As System.Windows.Forms.TextBox
    Friend WithEvents rbReaktiveBotschaft As System.Windows.Forms.RadioButton
    Friend WithEvents rbaktiveBotschaft As System.Windows.Forms.RadioButton
End Class
