<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThemenübersicht
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThemenübersicht))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unterkategorie 1.1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unterkategorie 1.2")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Kategorie 1", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unterkategorie 2.1")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unterkategorie 2.2")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Kategorie 2", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnrefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsBtnSuchArt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ApplikationSucheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tstxtsuche = New System.Windows.Forms.ToolStripTextBox()
        Me.TSBtnSuche = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnFilterAufheben = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnFirst = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnNext = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeKategorien = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.C1Themen = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ctxMenuThemen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ThemaAnzeigenbearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuesThemaEröffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtGueltigab = New System.Windows.Forms.TextBox()
        Me.txtGueltigBis = New System.Windows.Forms.TextBox()
        Me.txtMutierer = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtKategorie = New System.Windows.Forms.TextBox()
        Me.cbaktiv = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBeschreibung = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtmutiert_am = New System.Windows.Forms.TextBox()
        Me.txtSuchbegriffe = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.txterstellt_am = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtIssueBemerkung = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbboxissueveraenderung = New System.Windows.Forms.ComboBox()
        Me.lblRelevanzVeraenderung = New System.Windows.Forms.Label()
        Me.cbboxRelevanzQUAVAREL = New System.Windows.Forms.ComboBox()
        Me.lblRelevanzQUAVAREL = New System.Windows.Forms.Label()
        Me.cbissue = New System.Windows.Forms.CheckBox()
        Me.lblIssue = New System.Windows.Forms.Label()
        Me.Personen = New System.Windows.Forms.TabPage()
        Me.ThemaPerson1 = New ThemaPerson.ThemaPerson()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TreeEntwicklung = New System.Windows.Forms.TreeView()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TreeKommunikation = New System.Windows.Forms.TreeView()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.C1Themen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuThemen.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Personen.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.tsbtnrefresh, Me.ToolStripSeparator3, Me.TSBtnNew, Me.ToolStripSeparator1, Me.TsBtnSuchArt, Me.tstxtsuche, Me.TSBtnSuche, Me.TSBtnFilterAufheben, Me.ToolStripButton2, Me.TSBtnFirst, Me.TSBtnNext, Me.TSBtnPrevious, Me.TSBtnLast, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1003, 25)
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
        Me.TSBtnQuit.Text = "Schliessen"
        Me.TSBtnQuit.ToolTipText = "Anwendung beenden"
        '
        'tsbtnrefresh
        '
        Me.tsbtnrefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnrefresh.Image = CType(resources.GetObject("tsbtnrefresh.Image"), System.Drawing.Image)
        Me.tsbtnrefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnrefresh.Name = "tsbtnrefresh"
        Me.tsbtnrefresh.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnrefresh.Text = "Aktualisieren"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TsBtnSuchArt
        '
        Me.TsBtnSuchArt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TsBtnSuchArt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplikationSucheToolStripMenuItem})
        Me.TsBtnSuchArt.Image = CType(resources.GetObject("TsBtnSuchArt.Image"), System.Drawing.Image)
        Me.TsBtnSuchArt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBtnSuchArt.Name = "TsBtnSuchArt"
        Me.TsBtnSuchArt.Size = New System.Drawing.Size(59, 22)
        Me.TsBtnSuchArt.Text = "Suchen"
        '
        'ApplikationSucheToolStripMenuItem
        '
        Me.ApplikationSucheToolStripMenuItem.Name = "ApplikationSucheToolStripMenuItem"
        Me.ApplikationSucheToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ApplikationSucheToolStripMenuItem.Text = "Filtern"
        Me.ApplikationSucheToolStripMenuItem.Visible = False
        '
        'tstxtsuche
        '
        Me.tstxtsuche.Name = "tstxtsuche"
        Me.tstxtsuche.Size = New System.Drawing.Size(100, 25)
        '
        'TSBtnSuche
        '
        Me.TSBtnSuche.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSuche.Image = CType(resources.GetObject("TSBtnSuche.Image"), System.Drawing.Image)
        Me.TSBtnSuche.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSuche.Name = "TSBtnSuche"
        Me.TSBtnSuche.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnSuche.Text = "Suchen"
        '
        'TSBtnFilterAufheben
        '
        Me.TSBtnFilterAufheben.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnFilterAufheben.Image = CType(resources.GetObject("TSBtnFilterAufheben.Image"), System.Drawing.Image)
        Me.TSBtnFilterAufheben.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnFilterAufheben.Name = "TSBtnFilterAufheben"
        Me.TSBtnFilterAufheben.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnFilterAufheben.Text = "Filter aufheben"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "Suchdialog"
        '
        'TSBtnFirst
        '
        Me.TSBtnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnFirst.Image = CType(resources.GetObject("TSBtnFirst.Image"), System.Drawing.Image)
        Me.TSBtnFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnFirst.Name = "TSBtnFirst"
        Me.TSBtnFirst.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnFirst.Text = "Erster Datensatz"
        '
        'TSBtnNext
        '
        Me.TSBtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnNext.Image = CType(resources.GetObject("TSBtnNext.Image"), System.Drawing.Image)
        Me.TSBtnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnNext.Name = "TSBtnNext"
        Me.TSBtnNext.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnNext.Text = "Nächster Datensatz"
        '
        'TSBtnPrevious
        '
        Me.TSBtnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnPrevious.Image = CType(resources.GetObject("TSBtnPrevious.Image"), System.Drawing.Image)
        Me.TSBtnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnPrevious.Name = "TSBtnPrevious"
        Me.TSBtnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnPrevious.Text = "Vorheriger Datensatz"
        '
        'TSBtnLast
        '
        Me.TSBtnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnLast.Image = CType(resources.GetObject("TSBtnLast.Image"), System.Drawing.Image)
        Me.TSBtnLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnLast.Name = "TSBtnLast"
        Me.TSBtnLast.Size = New System.Drawing.Size(23, 22)
        Me.TSBtnLast.Text = "Letzter Datensatz"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1003, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeKategorien)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1003, 550)
        Me.SplitContainer1.SplitterDistance = 333
        Me.SplitContainer1.TabIndex = 5
        '
        'TreeKategorien
        '
        Me.TreeKategorien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeKategorien.ImageIndex = 0
        Me.TreeKategorien.ImageList = Me.ImageList1
        Me.TreeKategorien.Location = New System.Drawing.Point(0, 0)
        Me.TreeKategorien.Name = "TreeKategorien"
        TreeNode1.Name = "Knoten1"
        TreeNode1.Text = "Unterkategorie 1.1"
        TreeNode2.Name = "Knoten2"
        TreeNode2.Text = "Unterkategorie 1.2"
        TreeNode3.Name = "Knoten0"
        TreeNode3.Text = "Kategorie 1"
        TreeNode4.Name = "Knoten4"
        TreeNode4.Text = "Unterkategorie 2.1"
        TreeNode5.Name = "Knoten5"
        TreeNode5.Text = "Unterkategorie 2.2"
        TreeNode6.Name = "Knoten3"
        TreeNode6.Text = "Kategorie 2"
        Me.TreeKategorien.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6})
        Me.TreeKategorien.SelectedImageIndex = 0
        Me.TreeKategorien.Size = New System.Drawing.Size(333, 550)
        Me.TreeKategorien.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Theme-icon.png")
        Me.ImageList1.Images.SetKeyName(1, "Theme-icon.png")
        Me.ImageList1.Images.SetKeyName(2, "Actions-layer-visible-on-icon.png")
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.C1Themen)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer2.Size = New System.Drawing.Size(666, 550)
        Me.SplitContainer2.SplitterDistance = 293
        Me.SplitContainer2.TabIndex = 0
        '
        'C1Themen
        '
        Me.C1Themen.AllowDrop = True
        Me.C1Themen.AlternatingRows = True
        Me.C1Themen.ContextMenuStrip = Me.ctxMenuThemen
        Me.C1Themen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Themen.FetchRowStyles = True
        Me.C1Themen.FilterBar = True
        Me.C1Themen.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Themen.Images.Add(CType(resources.GetObject("C1Themen.Images"), System.Drawing.Image))
        Me.C1Themen.Location = New System.Drawing.Point(0, 0)
        Me.C1Themen.Name = "C1Themen"
        Me.C1Themen.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Themen.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Themen.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Themen.PrintInfo.PageSettings = CType(resources.GetObject("C1Themen.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Themen.Size = New System.Drawing.Size(666, 293)
        Me.C1Themen.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Themen.TabIndex = 10
        Me.C1Themen.Text = "C1TrueDBGrid1"
        Me.C1Themen.PropBag = resources.GetString("C1Themen.PropBag")
        '
        'ctxMenuThemen
        '
        Me.ctxMenuThemen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ThemaAnzeigenbearbeitenToolStripMenuItem, Me.NeuesThemaEröffnenToolStripMenuItem})
        Me.ctxMenuThemen.Name = "ctxMenuThemen"
        Me.ctxMenuThemen.Size = New System.Drawing.Size(223, 48)
        '
        'ThemaAnzeigenbearbeitenToolStripMenuItem
        '
        Me.ThemaAnzeigenbearbeitenToolStripMenuItem.Name = "ThemaAnzeigenbearbeitenToolStripMenuItem"
        Me.ThemaAnzeigenbearbeitenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ThemaAnzeigenbearbeitenToolStripMenuItem.Text = "&Thema anzeigen/bearbeiten"
        '
        'NeuesThemaEröffnenToolStripMenuItem
        '
        Me.NeuesThemaEröffnenToolStripMenuItem.Name = "NeuesThemaEröffnenToolStripMenuItem"
        Me.NeuesThemaEröffnenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.NeuesThemaEröffnenToolStripMenuItem.Text = "&Neues Thema eröffnen"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.Personen)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(666, 253)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtGueltigab)
        Me.TabPage1.Controls.Add(Me.txtGueltigBis)
        Me.TabPage1.Controls.Add(Me.txtMutierer)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtKategorie)
        Me.TabPage1.Controls.Add(Me.cbaktiv)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtBeschreibung)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtmutiert_am)
        Me.TabPage1.Controls.Add(Me.txtSuchbegriffe)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtTitel)
        Me.TabPage1.Controls.Add(Me.txterstellt_am)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(658, 227)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Allgemein"
        '
        'txtGueltigab
        '
        Me.txtGueltigab.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtGueltigab.Location = New System.Drawing.Point(76, 58)
        Me.txtGueltigab.Name = "txtGueltigab"
        Me.txtGueltigab.ReadOnly = True
        Me.txtGueltigab.Size = New System.Drawing.Size(91, 20)
        Me.txtGueltigab.TabIndex = 44
        '
        'txtGueltigBis
        '
        Me.txtGueltigBis.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtGueltigBis.Location = New System.Drawing.Point(230, 57)
        Me.txtGueltigBis.Name = "txtGueltigBis"
        Me.txtGueltigBis.ReadOnly = True
        Me.txtGueltigBis.Size = New System.Drawing.Size(91, 20)
        Me.txtGueltigBis.TabIndex = 43
        '
        'txtMutierer
        '
        Me.txtMutierer.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMutierer.Location = New System.Drawing.Point(76, 139)
        Me.txtMutierer.Name = "txtMutierer"
        Me.txtMutierer.ReadOnly = True
        Me.txtMutierer.Size = New System.Drawing.Size(91, 20)
        Me.txtMutierer.TabIndex = 42
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Mutiert durch"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Kategorie"
        '
        'txtKategorie
        '
        Me.txtKategorie.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtKategorie.Location = New System.Drawing.Point(76, 32)
        Me.txtKategorie.Name = "txtKategorie"
        Me.txtKategorie.ReadOnly = True
        Me.txtKategorie.Size = New System.Drawing.Size(245, 20)
        Me.txtKategorie.TabIndex = 40
        '
        'cbaktiv
        '
        Me.cbaktiv.AutoSize = True
        Me.cbaktiv.Enabled = False
        Me.cbaktiv.Location = New System.Drawing.Point(207, 94)
        Me.cbaktiv.Name = "cbaktiv"
        Me.cbaktiv.Size = New System.Drawing.Size(15, 14)
        Me.cbaktiv.TabIndex = 38
        Me.cbaktiv.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Titel"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(230, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Aktiv"
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBeschreibung.Location = New System.Drawing.Point(401, 6)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.ReadOnly = True
        Me.txtBeschreibung.Size = New System.Drawing.Size(245, 66)
        Me.txtBeschreibung.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Beschreibung"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(329, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Suchbegriffe"
        '
        'txtmutiert_am
        '
        Me.txtmutiert_am.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtmutiert_am.Location = New System.Drawing.Point(76, 113)
        Me.txtmutiert_am.Name = "txtmutiert_am"
        Me.txtmutiert_am.ReadOnly = True
        Me.txtmutiert_am.Size = New System.Drawing.Size(91, 20)
        Me.txtmutiert_am.TabIndex = 36
        '
        'txtSuchbegriffe
        '
        Me.txtSuchbegriffe.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSuchbegriffe.Location = New System.Drawing.Point(401, 79)
        Me.txtSuchbegriffe.Multiline = True
        Me.txtSuchbegriffe.Name = "txtSuchbegriffe"
        Me.txtSuchbegriffe.ReadOnly = True
        Me.txtSuchbegriffe.Size = New System.Drawing.Size(245, 66)
        Me.txtSuchbegriffe.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Mutiert am"
        '
        'txtTitel
        '
        Me.txtTitel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTitel.Location = New System.Drawing.Point(76, 6)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.ReadOnly = True
        Me.txtTitel.Size = New System.Drawing.Size(245, 20)
        Me.txtTitel.TabIndex = 24
        '
        'txterstellt_am
        '
        Me.txterstellt_am.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txterstellt_am.Location = New System.Drawing.Point(76, 88)
        Me.txterstellt_am.Name = "txterstellt_am"
        Me.txterstellt_am.ReadOnly = True
        Me.txterstellt_am.Size = New System.Drawing.Size(91, 20)
        Me.txterstellt_am.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Gültig ab"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Erstellt am"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(204, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "bis"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.txtIssueBemerkung)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.cbboxissueveraenderung)
        Me.TabPage4.Controls.Add(Me.lblRelevanzVeraenderung)
        Me.TabPage4.Controls.Add(Me.cbboxRelevanzQUAVAREL)
        Me.TabPage4.Controls.Add(Me.lblRelevanzQUAVAREL)
        Me.TabPage4.Controls.Add(Me.cbissue)
        Me.TabPage4.Controls.Add(Me.lblIssue)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(658, 227)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Issue"
        '
        'txtIssueBemerkung
        '
        Me.txtIssueBemerkung.Enabled = False
        Me.txtIssueBemerkung.Location = New System.Drawing.Point(134, 107)
        Me.txtIssueBemerkung.Multiline = True
        Me.txtIssueBemerkung.Name = "txtIssueBemerkung"
        Me.txtIssueBemerkung.Size = New System.Drawing.Size(497, 98)
        Me.txtIssueBemerkung.TabIndex = 38
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Bemerkung"
        '
        'cbboxissueveraenderung
        '
        Me.cbboxissueveraenderung.Enabled = False
        Me.cbboxissueveraenderung.FormattingEnabled = True
        Me.cbboxissueveraenderung.Location = New System.Drawing.Point(134, 73)
        Me.cbboxissueveraenderung.Name = "cbboxissueveraenderung"
        Me.cbboxissueveraenderung.Size = New System.Drawing.Size(121, 21)
        Me.cbboxissueveraenderung.TabIndex = 36
        '
        'lblRelevanzVeraenderung
        '
        Me.lblRelevanzVeraenderung.AutoSize = True
        Me.lblRelevanzVeraenderung.Location = New System.Drawing.Point(12, 76)
        Me.lblRelevanzVeraenderung.Name = "lblRelevanzVeraenderung"
        Me.lblRelevanzVeraenderung.Size = New System.Drawing.Size(116, 13)
        Me.lblRelevanzVeraenderung.TabIndex = 35
        Me.lblRelevanzVeraenderung.Text = "Relevanz Veränderung"
        '
        'cbboxRelevanzQUAVAREL
        '
        Me.cbboxRelevanzQUAVAREL.Enabled = False
        Me.cbboxRelevanzQUAVAREL.FormattingEnabled = True
        Me.cbboxRelevanzQUAVAREL.Location = New System.Drawing.Point(134, 44)
        Me.cbboxRelevanzQUAVAREL.Name = "cbboxRelevanzQUAVAREL"
        Me.cbboxRelevanzQUAVAREL.Size = New System.Drawing.Size(121, 21)
        Me.cbboxRelevanzQUAVAREL.TabIndex = 34
        '
        'lblRelevanzQUAVAREL
        '
        Me.lblRelevanzQUAVAREL.AutoSize = True
        Me.lblRelevanzQUAVAREL.Location = New System.Drawing.Point(12, 47)
        Me.lblRelevanzQUAVAREL.Name = "lblRelevanzQUAVAREL"
        Me.lblRelevanzQUAVAREL.Size = New System.Drawing.Size(76, 13)
        Me.lblRelevanzQUAVAREL.TabIndex = 33
        Me.lblRelevanzQUAVAREL.Text = "Relevanz QUAVAREL"
        '
        'cbissue
        '
        Me.cbissue.AutoSize = True
        Me.cbissue.Enabled = False
        Me.cbissue.Location = New System.Drawing.Point(134, 13)
        Me.cbissue.Name = "cbissue"
        Me.cbissue.Size = New System.Drawing.Size(15, 14)
        Me.cbissue.TabIndex = 32
        Me.cbissue.UseVisualStyleBackColor = True
        '
        'lblIssue
        '
        Me.lblIssue.AutoSize = True
        Me.lblIssue.Location = New System.Drawing.Point(12, 14)
        Me.lblIssue.Name = "lblIssue"
        Me.lblIssue.Size = New System.Drawing.Size(32, 13)
        Me.lblIssue.TabIndex = 31
        Me.lblIssue.Text = "Isuse"
        '
        'Personen
        '
        Me.Personen.Controls.Add(Me.ThemaPerson1)
        Me.Personen.Location = New System.Drawing.Point(4, 22)
        Me.Personen.Name = "Personen"
        Me.Personen.Size = New System.Drawing.Size(658, 227)
        Me.Personen.TabIndex = 3
        Me.Personen.Text = "Personen"
        Me.Personen.UseVisualStyleBackColor = True
        '
        'ThemaPerson1
        '
        Me.ThemaPerson1.ConnectionString = Nothing
        Me.ThemaPerson1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThemaPerson1.Doktype = 0
        Me.ThemaPerson1.Location = New System.Drawing.Point(0, 0)
        Me.ThemaPerson1.Mitarbeiternr = 0
        Me.ThemaPerson1.Name = "ThemaPerson1"
        Me.ThemaPerson1.Size = New System.Drawing.Size(658, 227)
        Me.ThemaPerson1.TabIndex = 0
        Me.ThemaPerson1.TempFilePath = Nothing
        Me.ThemaPerson1.ThemaNr = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TreeEntwicklung)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(658, 227)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Entwicklung"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TreeEntwicklung
        '
        Me.TreeEntwicklung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeEntwicklung.ImageIndex = 0
        Me.TreeEntwicklung.ImageList = Me.ImageList2
        Me.TreeEntwicklung.Location = New System.Drawing.Point(0, 0)
        Me.TreeEntwicklung.Name = "TreeEntwicklung"
        Me.TreeEntwicklung.SelectedImageIndex = 0
        Me.TreeEntwicklung.Size = New System.Drawing.Size(658, 227)
        Me.TreeEntwicklung.TabIndex = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "write-document-icon.png")
        Me.ImageList2.Images.SetKeyName(1, "Architecture-info-icon.png")
        Me.ImageList2.Images.SetKeyName(2, "Actions-layer-visible-on-icon.png")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TreeKommunikation)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(658, 227)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Kommunikation"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TreeKommunikation
        '
        Me.TreeKommunikation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeKommunikation.ImageIndex = 0
        Me.TreeKommunikation.ImageList = Me.ImageList2
        Me.TreeKommunikation.Location = New System.Drawing.Point(0, 0)
        Me.TreeKommunikation.Name = "TreeKommunikation"
        Me.TreeKommunikation.SelectedImageIndex = 0
        Me.TreeKommunikation.Size = New System.Drawing.Size(658, 227)
        Me.TreeKommunikation.TabIndex = 0
        '
        'frmThemenübersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1003, 599)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmThemenübersicht"
        Me.Text = "Themenübersicht"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.C1Themen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuThemen.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Personen.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TsBtnSuchArt As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ApplikationSucheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstxtsuche As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TSBtnSuche As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnFilterAufheben As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeKategorien As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cbaktiv As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtmutiert_am As System.Windows.Forms.TextBox
    Friend WithEvents txtSuchbegriffe As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents txterstellt_am As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMutierer As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtKategorie As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents C1Themen As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ctxMenuThemen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ThemaAnzeigenbearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuesThemaEröffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnrefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtGueltigab As System.Windows.Forms.TextBox
    Friend WithEvents txtGueltigBis As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TreeEntwicklung As System.Windows.Forms.TreeView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TreeKommunikation As System.Windows.Forms.TreeView
    Friend WithEvents Personen As System.Windows.Forms.TabPage
    Friend WithEvents ThemaPerson1 As ThemaPerson.ThemaPerson
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtIssueBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbboxissueveraenderung As System.Windows.Forms.ComboBox
    Friend WithEvents lblRelevanzVeraenderung As System.Windows.Forms.Label
    Friend WithEvents cbboxRelevanzQUAVAREL As System.Windows.Forms.ComboBox
    Friend WithEvents lblRelevanzQUAVAREL As System.Windows.Forms.Label
    Friend WithEvents cbissue As System.Windows.Forms.CheckBox
    Friend WithEvents lblIssue As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

End Class
