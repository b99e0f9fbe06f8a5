<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKB_Presentation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKB_Presentation))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.StackPanelItem2 = New CG.Controls.Grid.Container.StackPanelItem()
        Me.TileFlowLayoutThemengruppe = New CG.Controls.Grid.Container.TileFlowLayoutPanel()
        Me.StackPanelItem5 = New CG.Controls.Grid.Container.StackPanelItem()
        Me.TileFlowLayoutPanel2 = New CG.Controls.Grid.Container.TileFlowLayoutPanel()
        Me.TextImageTile1 = New CG.Controls.Grid.Container.TextImageTile()
        Me.TextImageTile2 = New CG.Controls.Grid.Container.TextImageTile()
        Me.TileNurAktiv = New CG.Controls.Grid.Container.TextImageTile()
        Me.TileReaktiveBotschaften = New CG.Controls.Grid.Container.TextImageTile()
        Me.TileHelp = New CG.Controls.Grid.Container.TextImageTile()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.StackPanelItem1 = New CG.Controls.Grid.Container.StackPanelItem()
        Me.TileFlowLayoutAnspruchsgruppe = New CG.Controls.Grid.Container.TileFlowLayoutPanel()
        Me.PlaceHolder = New System.Windows.Forms.Panel()
        Me.tilePanelApps = New CG.Controls.Grid.Container.StackPanelItem()
        Me.TileFlowStackAbsender = New CG.Controls.Grid.Container.TileFlowLayoutPanel()
        Me.PlaceHolder2 = New System.Windows.Forms.Panel()
        Me.PlaceHolder1 = New System.Windows.Forms.Panel()
        Me.ctxMenuGruppenansicht = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AbsenderAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbsenderAusblendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllgemeineEinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1Truedbgrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.ctxMenuEinträge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EintragBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuerEintragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StackPanelItem4 = New CG.Controls.Grid.Container.StackPanelItem()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.StackPanelItem3 = New CG.Controls.Grid.Container.StackPanelItem()
        Me.TileFlowLayoutPanel1 = New CG.Controls.Grid.Container.TileFlowLayoutPanel()
        Me.TileReport = New CG.Controls.Grid.Container.TextImageTile()
        Me.ctxMenuReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ReportBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileExcel = New CG.Controls.Grid.Container.TextImageTile()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PanelBotschaft = New System.Windows.Forms.Panel()
        Me.PnlAdmin = New System.Windows.Forms.Panel()
        Me.cbboxShowGueltigkeit = New System.Windows.Forms.CheckBox()
        Me.cbboxNurGueltige = New System.Windows.Forms.CheckBox()
        Me.cbboxNurAktive = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnDelSuche = New System.Windows.Forms.Button()
        Me.txtsuche = New System.Windows.Forms.TextBox()
        Me.lblSuche = New System.Windows.Forms.Label()
        Me.btnSuche = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.StackPanelItem2.SuspendLayout()
        Me.StackPanelItem5.SuspendLayout()
        Me.TileFlowLayoutPanel2.SuspendLayout()
        Me.StackPanelItem1.SuspendLayout()
        Me.tilePanelApps.SuspendLayout()
        Me.ctxMenuGruppenansicht.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.C1Truedbgrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuEinträge.SuspendLayout()
        Me.StackPanelItem3.SuspendLayout()
        Me.TileFlowLayoutPanel1.SuspendLayout()
        Me.ctxMenuReport.SuspendLayout()
        Me.PanelBotschaft.SuspendLayout()
        Me.PnlAdmin.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelBotschaft)
        Me.SplitContainer1.Size = New System.Drawing.Size(1130, 882)
        Me.SplitContainer1.SplitterDistance = 380
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.StackPanelItem2)
        Me.Panel3.Controls.Add(Me.StackPanelItem5)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.StackPanelItem1)
        Me.Panel3.Controls.Add(Me.PlaceHolder)
        Me.Panel3.Controls.Add(Me.tilePanelApps)
        Me.Panel3.Controls.Add(Me.PlaceHolder2)
        Me.Panel3.Controls.Add(Me.PlaceHolder1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1130, 380)
        Me.Panel3.TabIndex = 5
        '
        'StackPanelItem2
        '
        Me.StackPanelItem2.BackColor = System.Drawing.Color.Transparent
        Me.StackPanelItem2.Caption = "Themengruppe"
        Me.StackPanelItem2.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.StackPanelItem2.Controls.Add(Me.TileFlowLayoutThemengruppe)
        Me.StackPanelItem2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StackPanelItem2.FitParentSize = False
        Me.StackPanelItem2.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackPanelItem2.ForeColor = System.Drawing.Color.Blue
        Me.StackPanelItem2.Location = New System.Drawing.Point(595, 14)
        Me.StackPanelItem2.Name = "StackPanelItem2"
        Me.StackPanelItem2.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.StackPanelItem2.Size = New System.Drawing.Size(397, 366)
        Me.StackPanelItem2.TabIndex = 12
        Me.StackPanelItem2.Text = "stackPanelItem1"
        '
        'TileFlowLayoutThemengruppe
        '
        Me.TileFlowLayoutThemengruppe.AutoScroll = True
        Me.TileFlowLayoutThemengruppe.BackColor = System.Drawing.Color.Transparent
        Me.TileFlowLayoutThemengruppe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileFlowLayoutThemengruppe.Location = New System.Drawing.Point(0, 60)
        Me.TileFlowLayoutThemengruppe.Name = "TileFlowLayoutThemengruppe"
        Me.TileFlowLayoutThemengruppe.Size = New System.Drawing.Size(397, 306)
        Me.TileFlowLayoutThemengruppe.SuspendAutoArrange = False
        Me.TileFlowLayoutThemengruppe.TabIndex = 5
        '
        'StackPanelItem5
        '
        Me.StackPanelItem5.BackColor = System.Drawing.Color.Transparent
        Me.StackPanelItem5.Caption = "Selektion"
        Me.StackPanelItem5.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.StackPanelItem5.Controls.Add(Me.TileFlowLayoutPanel2)
        Me.StackPanelItem5.Dock = System.Windows.Forms.DockStyle.Right
        Me.StackPanelItem5.FitParentSize = False
        Me.StackPanelItem5.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackPanelItem5.ForeColor = System.Drawing.Color.Blue
        Me.StackPanelItem5.Location = New System.Drawing.Point(992, 14)
        Me.StackPanelItem5.Name = "StackPanelItem5"
        Me.StackPanelItem5.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.StackPanelItem5.Size = New System.Drawing.Size(138, 366)
        Me.StackPanelItem5.TabIndex = 13
        Me.StackPanelItem5.Text = "stackPanelItem1"
        '
        'TileFlowLayoutPanel2
        '
        Me.TileFlowLayoutPanel2.AutoScroll = True
        Me.TileFlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TileFlowLayoutPanel2.Controls.Add(Me.TextImageTile1)
        Me.TileFlowLayoutPanel2.Controls.Add(Me.TextImageTile2)
        Me.TileFlowLayoutPanel2.Controls.Add(Me.TileNurAktiv)
        Me.TileFlowLayoutPanel2.Controls.Add(Me.TileReaktiveBotschaften)
        Me.TileFlowLayoutPanel2.Controls.Add(Me.TileHelp)
        Me.TileFlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileFlowLayoutPanel2.Location = New System.Drawing.Point(0, 60)
        Me.TileFlowLayoutPanel2.Name = "TileFlowLayoutPanel2"
        Me.TileFlowLayoutPanel2.Size = New System.Drawing.Size(138, 306)
        Me.TileFlowLayoutPanel2.SuspendAutoArrange = False
        Me.TileFlowLayoutPanel2.TabIndex = 5
        '
        'TextImageTile1
        '
        Me.TextImageTile1.AnimateParts = True
        Me.TextImageTile1.AnimationInterval = 3000
        Me.TextImageTile1.AnimationSpeed = 15
        Me.TextImageTile1.BackColor = System.Drawing.Color.Transparent
        Me.TextImageTile1.BackColorFrom = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextImageTile1.BackColorTo = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.TextImageTile1.Description = "Alle Elemente auswählen"
        Me.TextImageTile1.DockImage = False
        Me.TextImageTile1.FixedTitle = False
        Me.TextImageTile1.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextImageTile1.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextImageTile1.ForeColor = System.Drawing.Color.White
        Me.TextImageTile1.GradientAngle = 10
        Me.TextImageTile1.Icon = CType(resources.GetObject("TextImageTile1.Icon"), System.Drawing.Image)
        Me.TextImageTile1.IconicText = ""
        Me.TextImageTile1.ImageSize = New System.Drawing.Size(0, 0)
        Me.TextImageTile1.IsHtmlDescription = False
        Me.TextImageTile1.Location = New System.Drawing.Point(3, 3)
        Me.TextImageTile1.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TextImageTile1.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TextImageTile1.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TextImageTile1.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TextImageTile1.Name = "TextImageTile1"
        Me.TextImageTile1.OffSet = 1
        Me.TextImageTile1.Selected = False
        Me.TextImageTile1.SelectionColor = System.Drawing.Color.Blue
        Me.TextImageTile1.ShowCloseButton = True
        Me.TextImageTile1.ShowHelpButton = False
        Me.TextImageTile1.ShowHover = True
        Me.TextImageTile1.ShowSettingsButton = False
        Me.TextImageTile1.Size = New System.Drawing.Size(100, 50)
        Me.TextImageTile1.TabIndex = 0
        Me.TextImageTile1.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TextImageTile1.Title = ""
        Me.ToolTip1.SetToolTip(Me.TextImageTile1, "Alle Elemente auswählen")
        '
        'TextImageTile2
        '
        Me.TextImageTile2.AnimateParts = True
        Me.TextImageTile2.AnimationInterval = 3000
        Me.TextImageTile2.AnimationSpeed = 15
        Me.TextImageTile2.BackColor = System.Drawing.Color.Transparent
        Me.TextImageTile2.BackColorFrom = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextImageTile2.BackColorTo = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.TextImageTile2.Description = "Auswahl aufheben"
        Me.TextImageTile2.DockImage = False
        Me.TextImageTile2.FixedTitle = False
        Me.TextImageTile2.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextImageTile2.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextImageTile2.ForeColor = System.Drawing.Color.White
        Me.TextImageTile2.GradientAngle = 10
        Me.TextImageTile2.Icon = CType(resources.GetObject("TextImageTile2.Icon"), System.Drawing.Image)
        Me.TextImageTile2.IconicText = ""
        Me.TextImageTile2.ImageSize = New System.Drawing.Size(0, 0)
        Me.TextImageTile2.IsHtmlDescription = False
        Me.TextImageTile2.Location = New System.Drawing.Point(3, 59)
        Me.TextImageTile2.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TextImageTile2.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TextImageTile2.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TextImageTile2.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TextImageTile2.Name = "TextImageTile2"
        Me.TextImageTile2.OffSet = 1
        Me.TextImageTile2.Selected = False
        Me.TextImageTile2.SelectionColor = System.Drawing.Color.Blue
        Me.TextImageTile2.ShowCloseButton = True
        Me.TextImageTile2.ShowHelpButton = False
        Me.TextImageTile2.ShowHover = True
        Me.TextImageTile2.ShowSettingsButton = False
        Me.TextImageTile2.Size = New System.Drawing.Size(100, 50)
        Me.TextImageTile2.TabIndex = 1
        Me.TextImageTile2.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TextImageTile2.Title = ""
        Me.ToolTip1.SetToolTip(Me.TextImageTile2, "Auswahl aufheben")
        '
        'TileNurAktiv
        '
        Me.TileNurAktiv.AccessibleDescription = ""
        Me.TileNurAktiv.AnimateParts = True
        Me.TileNurAktiv.AnimationInterval = 3000
        Me.TileNurAktiv.AnimationSpeed = 15
        Me.TileNurAktiv.BackColor = System.Drawing.Color.Transparent
        Me.TileNurAktiv.BackColorFrom = System.Drawing.Color.Gray
        Me.TileNurAktiv.BackColorTo = System.Drawing.Color.Black
        Me.TileNurAktiv.Description = "Aktive Botschaften"
        Me.TileNurAktiv.DockImage = False
        Me.TileNurAktiv.FixedTitle = False
        Me.TileNurAktiv.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileNurAktiv.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileNurAktiv.ForeColor = System.Drawing.Color.White
        Me.TileNurAktiv.GradientAngle = 10
        Me.TileNurAktiv.Icon = CType(resources.GetObject("TileNurAktiv.Icon"), System.Drawing.Image)
        Me.TileNurAktiv.IconicText = ""
        Me.TileNurAktiv.ImageSize = New System.Drawing.Size(0, 0)
        Me.TileNurAktiv.IsHtmlDescription = False
        Me.TileNurAktiv.Location = New System.Drawing.Point(3, 115)
        Me.TileNurAktiv.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TileNurAktiv.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TileNurAktiv.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TileNurAktiv.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TileNurAktiv.Name = "TileNurAktiv"
        Me.TileNurAktiv.OffSet = 1
        Me.TileNurAktiv.Selected = False
        Me.TileNurAktiv.SelectionColor = System.Drawing.Color.Blue
        Me.TileNurAktiv.ShowCloseButton = True
        Me.TileNurAktiv.ShowHelpButton = False
        Me.TileNurAktiv.ShowHover = True
        Me.TileNurAktiv.ShowSettingsButton = False
        Me.TileNurAktiv.Size = New System.Drawing.Size(100, 50)
        Me.TileNurAktiv.TabIndex = 3
        Me.TileNurAktiv.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TileNurAktiv.Title = ""
        Me.ToolTip1.SetToolTip(Me.TileNurAktiv, "Botschaften, die Sie aktiv verbreiten sollten")
        '
        'TileReaktiveBotschaften
        '
        Me.TileReaktiveBotschaften.AnimateParts = True
        Me.TileReaktiveBotschaften.AnimationInterval = 3000
        Me.TileReaktiveBotschaften.AnimationSpeed = 15
        Me.TileReaktiveBotschaften.BackColor = System.Drawing.Color.Transparent
        Me.TileReaktiveBotschaften.BackColorFrom = System.Drawing.Color.Gray
        Me.TileReaktiveBotschaften.BackColorTo = System.Drawing.Color.Black
        Me.TileReaktiveBotschaften.Description = "Reaktivie Botschaften"
        Me.TileReaktiveBotschaften.DockImage = False
        Me.TileReaktiveBotschaften.FixedTitle = False
        Me.TileReaktiveBotschaften.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileReaktiveBotschaften.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileReaktiveBotschaften.ForeColor = System.Drawing.Color.White
        Me.TileReaktiveBotschaften.GradientAngle = 10
        Me.TileReaktiveBotschaften.Icon = CType(resources.GetObject("TileReaktiveBotschaften.Icon"), System.Drawing.Image)
        Me.TileReaktiveBotschaften.IconicText = ""
        Me.TileReaktiveBotschaften.ImageSize = New System.Drawing.Size(0, 0)
        Me.TileReaktiveBotschaften.IsHtmlDescription = False
        Me.TileReaktiveBotschaften.Location = New System.Drawing.Point(3, 171)
        Me.TileReaktiveBotschaften.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TileReaktiveBotschaften.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TileReaktiveBotschaften.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TileReaktiveBotschaften.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TileReaktiveBotschaften.Name = "TileReaktiveBotschaften"
        Me.TileReaktiveBotschaften.OffSet = 1
        Me.TileReaktiveBotschaften.Selected = False
        Me.TileReaktiveBotschaften.SelectionColor = System.Drawing.Color.Blue
        Me.TileReaktiveBotschaften.ShowCloseButton = True
        Me.TileReaktiveBotschaften.ShowHelpButton = False
        Me.TileReaktiveBotschaften.ShowHover = True
        Me.TileReaktiveBotschaften.ShowSettingsButton = False
        Me.TileReaktiveBotschaften.Size = New System.Drawing.Size(100, 50)
        Me.TileReaktiveBotschaften.TabIndex = 2
        Me.TileReaktiveBotschaften.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TileReaktiveBotschaften.Title = ""
        Me.ToolTip1.SetToolTip(Me.TileReaktiveBotschaften, "Botschaften, die sie nur auf Nachfrage und eher zurückhaltend verbreiten sollten")
        '
        'TileHelp
        '
        Me.TileHelp.AnimateParts = True
        Me.TileHelp.AnimationInterval = 3000
        Me.TileHelp.AnimationSpeed = 15
        Me.TileHelp.BackColor = System.Drawing.Color.Transparent
        Me.TileHelp.BackColorFrom = System.Drawing.Color.White
        Me.TileHelp.BackColorTo = System.Drawing.Color.White
        Me.TileHelp.Description = "Hilfe"
        Me.TileHelp.DockImage = False
        Me.TileHelp.FixedTitle = False
        Me.TileHelp.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileHelp.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileHelp.ForeColor = System.Drawing.Color.Black
        Me.TileHelp.GradientAngle = 10
        Me.TileHelp.Icon = CType(resources.GetObject("TileHelp.Icon"), System.Drawing.Image)
        Me.TileHelp.IconicText = ""
        Me.TileHelp.Image = CType(resources.GetObject("TileHelp.Image"), System.Drawing.Image)
        Me.TileHelp.ImageSize = New System.Drawing.Size(0, 0)
        Me.TileHelp.IsHtmlDescription = False
        Me.TileHelp.Location = New System.Drawing.Point(3, 227)
        Me.TileHelp.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TileHelp.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TileHelp.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TileHelp.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TileHelp.Name = "TileHelp"
        Me.TileHelp.OffSet = 1
        Me.TileHelp.Selected = False
        Me.TileHelp.SelectionColor = System.Drawing.Color.Blue
        Me.TileHelp.ShowCloseButton = True
        Me.TileHelp.ShowHelpButton = False
        Me.TileHelp.ShowHover = True
        Me.TileHelp.ShowSettingsButton = False
        Me.TileHelp.Size = New System.Drawing.Size(100, 50)
        Me.TileHelp.TabIndex = 4
        Me.TileHelp.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TileHelp.Title = ""
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(582, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(13, 366)
        Me.Panel2.TabIndex = 10
        '
        'StackPanelItem1
        '
        Me.StackPanelItem1.BackColor = System.Drawing.Color.Transparent
        Me.StackPanelItem1.Caption = "Anspruchsgruppe"
        Me.StackPanelItem1.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.StackPanelItem1.Controls.Add(Me.TileFlowLayoutAnspruchsgruppe)
        Me.StackPanelItem1.Dock = System.Windows.Forms.DockStyle.Left
        Me.StackPanelItem1.FitParentSize = False
        Me.StackPanelItem1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackPanelItem1.ForeColor = System.Drawing.Color.Blue
        Me.StackPanelItem1.Location = New System.Drawing.Point(298, 14)
        Me.StackPanelItem1.Name = "StackPanelItem1"
        Me.StackPanelItem1.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.StackPanelItem1.Size = New System.Drawing.Size(284, 366)
        Me.StackPanelItem1.TabIndex = 7
        Me.StackPanelItem1.Text = "stackPanelItem1"
        '
        'TileFlowLayoutAnspruchsgruppe
        '
        Me.TileFlowLayoutAnspruchsgruppe.AutoScroll = True
        Me.TileFlowLayoutAnspruchsgruppe.BackColor = System.Drawing.Color.Transparent
        Me.TileFlowLayoutAnspruchsgruppe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileFlowLayoutAnspruchsgruppe.Location = New System.Drawing.Point(0, 60)
        Me.TileFlowLayoutAnspruchsgruppe.Name = "TileFlowLayoutAnspruchsgruppe"
        Me.TileFlowLayoutAnspruchsgruppe.Size = New System.Drawing.Size(284, 306)
        Me.TileFlowLayoutAnspruchsgruppe.SuspendAutoArrange = False
        Me.TileFlowLayoutAnspruchsgruppe.TabIndex = 5
        '
        'PlaceHolder
        '
        Me.PlaceHolder.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlaceHolder.Location = New System.Drawing.Point(285, 14)
        Me.PlaceHolder.Name = "PlaceHolder"
        Me.PlaceHolder.Size = New System.Drawing.Size(13, 366)
        Me.PlaceHolder.TabIndex = 9
        '
        'tilePanelApps
        '
        Me.tilePanelApps.BackColor = System.Drawing.Color.Transparent
        Me.tilePanelApps.Caption = "Absender"
        Me.tilePanelApps.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.tilePanelApps.Controls.Add(Me.TileFlowStackAbsender)
        Me.tilePanelApps.Dock = System.Windows.Forms.DockStyle.Left
        Me.tilePanelApps.FitParentSize = False
        Me.tilePanelApps.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tilePanelApps.ForeColor = System.Drawing.Color.Blue
        Me.tilePanelApps.Location = New System.Drawing.Point(13, 14)
        Me.tilePanelApps.Name = "tilePanelApps"
        Me.tilePanelApps.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.tilePanelApps.Size = New System.Drawing.Size(272, 366)
        Me.tilePanelApps.TabIndex = 6
        Me.tilePanelApps.Text = "stackPanelItem1"
        '
        'TileFlowStackAbsender
        '
        Me.TileFlowStackAbsender.AutoScroll = True
        Me.TileFlowStackAbsender.BackColor = System.Drawing.Color.Transparent
        Me.TileFlowStackAbsender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileFlowStackAbsender.Location = New System.Drawing.Point(0, 60)
        Me.TileFlowStackAbsender.Name = "TileFlowStackAbsender"
        Me.TileFlowStackAbsender.Size = New System.Drawing.Size(272, 306)
        Me.TileFlowStackAbsender.SuspendAutoArrange = False
        Me.TileFlowStackAbsender.TabIndex = 5
        '
        'PlaceHolder2
        '
        Me.PlaceHolder2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlaceHolder2.Location = New System.Drawing.Point(0, 14)
        Me.PlaceHolder2.Name = "PlaceHolder2"
        Me.PlaceHolder2.Size = New System.Drawing.Size(13, 366)
        Me.PlaceHolder2.TabIndex = 1
        '
        'PlaceHolder1
        '
        Me.PlaceHolder1.ContextMenuStrip = Me.ctxMenuGruppenansicht
        Me.PlaceHolder1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PlaceHolder1.Location = New System.Drawing.Point(0, 0)
        Me.PlaceHolder1.Name = "PlaceHolder1"
        Me.PlaceHolder1.Size = New System.Drawing.Size(1130, 14)
        Me.PlaceHolder1.TabIndex = 0
        '
        'ctxMenuGruppenansicht
        '
        Me.ctxMenuGruppenansicht.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbsenderAnzeigenToolStripMenuItem, Me.AbsenderAusblendenToolStripMenuItem, Me.ToolStripMenuItem2, Me.AllgemeineEinstellungenToolStripMenuItem})
        Me.ctxMenuGruppenansicht.Name = "ctxMenuGruppenansicht"
        Me.ctxMenuGruppenansicht.Size = New System.Drawing.Size(209, 76)
        '
        'AbsenderAnzeigenToolStripMenuItem
        '
        Me.AbsenderAnzeigenToolStripMenuItem.Name = "AbsenderAnzeigenToolStripMenuItem"
        Me.AbsenderAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AbsenderAnzeigenToolStripMenuItem.Text = "&Absender anzeigen"
        '
        'AbsenderAusblendenToolStripMenuItem
        '
        Me.AbsenderAusblendenToolStripMenuItem.Name = "AbsenderAusblendenToolStripMenuItem"
        Me.AbsenderAusblendenToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AbsenderAusblendenToolStripMenuItem.Text = "&Absender ausblenden"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(205, 6)
        '
        'AllgemeineEinstellungenToolStripMenuItem
        '
        Me.AllgemeineEinstellungenToolStripMenuItem.Name = "AllgemeineEinstellungenToolStripMenuItem"
        Me.AllgemeineEinstellungenToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AllgemeineEinstellungenToolStripMenuItem.Text = "Allgemeine Einstellungen"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1Truedbgrid1)
        Me.Panel1.Controls.Add(Me.StackPanelItem4)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.StackPanelItem3)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1130, 460)
        Me.Panel1.TabIndex = 1
        '
        'C1Truedbgrid1
        '
        Me.C1Truedbgrid1.AlternatingRows = True
        Me.C1Truedbgrid1.CaptionHeight = 17
        Me.C1Truedbgrid1.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.C1Truedbgrid1.ContextMenuStrip = Me.ctxMenuEinträge
        Me.C1Truedbgrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Truedbgrid1.EmptyRows = True
        Me.C1Truedbgrid1.FetchRowStyles = True
        Me.C1Truedbgrid1.FilterBar = True
        Me.C1Truedbgrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1Truedbgrid1.GroupByAreaVisible = False
        Me.C1Truedbgrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Truedbgrid1.Images.Add(CType(resources.GetObject("C1Truedbgrid1.Images"), System.Drawing.Image))
        Me.C1Truedbgrid1.Location = New System.Drawing.Point(194, 61)
        Me.C1Truedbgrid1.Name = "C1Truedbgrid1"
        Me.C1Truedbgrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Truedbgrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Truedbgrid1.PreviewInfo.ZoomFactor = 75.0R
        Me.C1Truedbgrid1.PrintInfo.PageSettings = CType(resources.GetObject("C1Truedbgrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Truedbgrid1.RowHeight = 15
        Me.C1Truedbgrid1.Size = New System.Drawing.Size(936, 399)
        Me.C1Truedbgrid1.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Truedbgrid1.TabIndex = 15
        Me.C1Truedbgrid1.Text = "C1TrueDBGrid1"
        Me.C1Truedbgrid1.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Silver
        Me.C1Truedbgrid1.PropBag = resources.GetString("C1Truedbgrid1.PropBag")
        '
        'ctxMenuEinträge
        '
        Me.ctxMenuEinträge.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EintragBearbeitenToolStripMenuItem, Me.NeuerEintragToolStripMenuItem})
        Me.ctxMenuEinträge.Name = "ContextMenuStrip2"
        Me.ctxMenuEinträge.Size = New System.Drawing.Size(171, 48)
        '
        'EintragBearbeitenToolStripMenuItem
        '
        Me.EintragBearbeitenToolStripMenuItem.Name = "EintragBearbeitenToolStripMenuItem"
        Me.EintragBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EintragBearbeitenToolStripMenuItem.Text = "Eintrag bearbeiten"
        '
        'NeuerEintragToolStripMenuItem
        '
        Me.NeuerEintragToolStripMenuItem.Name = "NeuerEintragToolStripMenuItem"
        Me.NeuerEintragToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NeuerEintragToolStripMenuItem.Text = "&Neuer Eintrag"
        '
        'StackPanelItem4
        '
        Me.StackPanelItem4.BackColor = System.Drawing.Color.Transparent
        Me.StackPanelItem4.Caption = "Botschaften"
        Me.StackPanelItem4.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.StackPanelItem4.Dock = System.Windows.Forms.DockStyle.Top
        Me.StackPanelItem4.FitParentSize = False
        Me.StackPanelItem4.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackPanelItem4.ForeColor = System.Drawing.Color.Blue
        Me.StackPanelItem4.Location = New System.Drawing.Point(194, 0)
        Me.StackPanelItem4.Name = "StackPanelItem4"
        Me.StackPanelItem4.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.StackPanelItem4.Size = New System.Drawing.Size(936, 61)
        Me.StackPanelItem4.TabIndex = 14
        Me.StackPanelItem4.Text = "stackPanelItem1"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(181, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(13, 460)
        Me.Panel5.TabIndex = 13
        '
        'StackPanelItem3
        '
        Me.StackPanelItem3.BackColor = System.Drawing.Color.Transparent
        Me.StackPanelItem3.Caption = "Export"
        Me.StackPanelItem3.CaptionLocation = New System.Drawing.Point(0, 0)
        Me.StackPanelItem3.Controls.Add(Me.TileFlowLayoutPanel1)
        Me.StackPanelItem3.Dock = System.Windows.Forms.DockStyle.Left
        Me.StackPanelItem3.FitParentSize = False
        Me.StackPanelItem3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StackPanelItem3.ForeColor = System.Drawing.Color.Blue
        Me.StackPanelItem3.Location = New System.Drawing.Point(13, 0)
        Me.StackPanelItem3.Name = "StackPanelItem3"
        Me.StackPanelItem3.Padding = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.StackPanelItem3.Size = New System.Drawing.Size(168, 460)
        Me.StackPanelItem3.TabIndex = 12
        Me.StackPanelItem3.Text = "stackPanelItem1"
        '
        'TileFlowLayoutPanel1
        '
        Me.TileFlowLayoutPanel1.AutoScroll = True
        Me.TileFlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TileFlowLayoutPanel1.Controls.Add(Me.TileReport)
        Me.TileFlowLayoutPanel1.Controls.Add(Me.TileExcel)
        Me.TileFlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TileFlowLayoutPanel1.Location = New System.Drawing.Point(0, 60)
        Me.TileFlowLayoutPanel1.Name = "TileFlowLayoutPanel1"
        Me.TileFlowLayoutPanel1.Size = New System.Drawing.Size(168, 400)
        Me.TileFlowLayoutPanel1.SuspendAutoArrange = False
        Me.TileFlowLayoutPanel1.TabIndex = 5
        '
        'TileReport
        '
        Me.TileReport.AnimateParts = True
        Me.TileReport.AnimationInterval = 3000
        Me.TileReport.AnimationSpeed = 15
        Me.TileReport.BackColor = System.Drawing.Color.Transparent
        Me.TileReport.BackColorFrom = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TileReport.BackColorTo = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.TileReport.ContextMenuStrip = Me.ctxMenuReport
        Me.TileReport.Description = "PDF-Export"
        Me.TileReport.DockImage = False
        Me.TileReport.FixedTitle = False
        Me.TileReport.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileReport.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileReport.ForeColor = System.Drawing.Color.White
        Me.TileReport.GradientAngle = 10
        Me.TileReport.Icon = CType(resources.GetObject("TileReport.Icon"), System.Drawing.Image)
        Me.TileReport.IconicText = ""
        Me.TileReport.Image = CType(resources.GetObject("TileReport.Image"), System.Drawing.Image)
        Me.TileReport.ImageSize = New System.Drawing.Size(50, 50)
        Me.TileReport.IsHtmlDescription = False
        Me.TileReport.Location = New System.Drawing.Point(3, 3)
        Me.TileReport.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TileReport.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TileReport.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TileReport.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TileReport.Name = "TileReport"
        Me.TileReport.OffSet = 1
        Me.TileReport.Selected = False
        Me.TileReport.SelectionColor = System.Drawing.Color.Blue
        Me.TileReport.ShowCloseButton = True
        Me.TileReport.ShowHelpButton = False
        Me.TileReport.ShowHover = True
        Me.TileReport.ShowSettingsButton = False
        Me.TileReport.Size = New System.Drawing.Size(150, 70)
        Me.TileReport.TabIndex = 0
        Me.TileReport.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TileReport.Title = ""
        Me.ToolTip1.SetToolTip(Me.TileReport, "Auswertung als PDF erstellen")
        '
        'ctxMenuReport
        '
        Me.ctxMenuReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportBearbeitenToolStripMenuItem})
        Me.ctxMenuReport.Name = "ctxMenuReport"
        Me.ctxMenuReport.Size = New System.Drawing.Size(169, 26)
        '
        'ReportBearbeitenToolStripMenuItem
        '
        Me.ReportBearbeitenToolStripMenuItem.Name = "ReportBearbeitenToolStripMenuItem"
        Me.ReportBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ReportBearbeitenToolStripMenuItem.Text = "&Report bearbeiten"
        '
        'TileExcel
        '
        Me.TileExcel.AnimateParts = True
        Me.TileExcel.AnimationInterval = 3000
        Me.TileExcel.AnimationSpeed = 15
        Me.TileExcel.BackColor = System.Drawing.Color.Transparent
        Me.TileExcel.BackColorFrom = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TileExcel.BackColorTo = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.TileExcel.Description = "Excel-Export"
        Me.TileExcel.DockImage = False
        Me.TileExcel.FixedTitle = False
        Me.TileExcel.FontText = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileExcel.FontTitle = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TileExcel.ForeColor = System.Drawing.Color.White
        Me.TileExcel.GradientAngle = 10
        Me.TileExcel.Icon = CType(resources.GetObject("TileExcel.Icon"), System.Drawing.Image)
        Me.TileExcel.IconicText = ""
        Me.TileExcel.Image = CType(resources.GetObject("TileExcel.Image"), System.Drawing.Image)
        Me.TileExcel.ImageSize = New System.Drawing.Size(50, 50)
        Me.TileExcel.IsHtmlDescription = False
        Me.TileExcel.Location = New System.Drawing.Point(3, 79)
        Me.TileExcel.MarginDescriptionLeftTop = New System.Drawing.Point(10, 10)
        Me.TileExcel.MarginImageLeftTop = New System.Drawing.Point(10, 10)
        Me.TileExcel.MarginImageRightBottom = New System.Drawing.Point(0, 0)
        Me.TileExcel.MarginTitleLeftBottom = New System.Drawing.Point(10, 5)
        Me.TileExcel.Name = "TileExcel"
        Me.TileExcel.OffSet = 1
        Me.TileExcel.Selected = False
        Me.TileExcel.SelectionColor = System.Drawing.Color.Blue
        Me.TileExcel.ShowCloseButton = True
        Me.TileExcel.ShowHelpButton = False
        Me.TileExcel.ShowHover = True
        Me.TileExcel.ShowSettingsButton = False
        Me.TileExcel.Size = New System.Drawing.Size(150, 70)
        Me.TileExcel.TabIndex = 1
        Me.TileExcel.TileColor = CG.Controls.Grid.Container.EnTileColor.Blue
        Me.TileExcel.Title = ""
        Me.ToolTip1.SetToolTip(Me.TileExcel, "Daten nach Excel esportieren")
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(13, 460)
        Me.Panel4.TabIndex = 11
        '
        'PanelBotschaft
        '
        Me.PanelBotschaft.Controls.Add(Me.PnlAdmin)
        Me.PanelBotschaft.Controls.Add(Me.Panel6)
        Me.PanelBotschaft.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBotschaft.Location = New System.Drawing.Point(0, 0)
        Me.PanelBotschaft.Name = "PanelBotschaft"
        Me.PanelBotschaft.Size = New System.Drawing.Size(1130, 38)
        Me.PanelBotschaft.TabIndex = 0
        '
        'PnlAdmin
        '
        Me.PnlAdmin.BackColor = System.Drawing.Color.Transparent
        Me.PnlAdmin.Controls.Add(Me.cbboxShowGueltigkeit)
        Me.PnlAdmin.Controls.Add(Me.cbboxNurGueltige)
        Me.PnlAdmin.Controls.Add(Me.cbboxNurAktive)
        Me.PnlAdmin.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlAdmin.Location = New System.Drawing.Point(407, 0)
        Me.PnlAdmin.Name = "PnlAdmin"
        Me.PnlAdmin.Size = New System.Drawing.Size(318, 38)
        Me.PnlAdmin.TabIndex = 3
        '
        'cbboxShowGueltigkeit
        '
        Me.cbboxShowGueltigkeit.AutoSize = True
        Me.cbboxShowGueltigkeit.Location = New System.Drawing.Point(177, 11)
        Me.cbboxShowGueltigkeit.Name = "cbboxShowGueltigkeit"
        Me.cbboxShowGueltigkeit.Size = New System.Drawing.Size(132, 17)
        Me.cbboxShowGueltigkeit.TabIndex = 20
        Me.cbboxShowGueltigkeit.Text = "Zus. Spalten anzeigen"
        Me.cbboxShowGueltigkeit.UseVisualStyleBackColor = True
        '
        'cbboxNurGueltige
        '
        Me.cbboxNurGueltige.AutoSize = True
        Me.cbboxNurGueltige.Location = New System.Drawing.Point(92, 10)
        Me.cbboxNurGueltige.Name = "cbboxNurGueltige"
        Me.cbboxNurGueltige.Size = New System.Drawing.Size(79, 17)
        Me.cbboxNurGueltige.TabIndex = 19
        Me.cbboxNurGueltige.Text = "Nur Gültige"
        Me.cbboxNurGueltige.UseVisualStyleBackColor = True
        '
        'cbboxNurAktive
        '
        Me.cbboxNurAktive.AutoSize = True
        Me.cbboxNurAktive.Location = New System.Drawing.Point(10, 11)
        Me.cbboxNurAktive.Name = "cbboxNurAktive"
        Me.cbboxNurAktive.Size = New System.Drawing.Size(76, 17)
        Me.cbboxNurAktive.TabIndex = 18
        Me.cbboxNurAktive.Text = "Nur Aktive"
        Me.cbboxNurAktive.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.btnDelSuche)
        Me.Panel6.Controls.Add(Me.txtsuche)
        Me.Panel6.Controls.Add(Me.lblSuche)
        Me.Panel6.Controls.Add(Me.btnSuche)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(725, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(405, 38)
        Me.Panel6.TabIndex = 4
        '
        'btnDelSuche
        '
        Me.btnDelSuche.Image = CType(resources.GetObject("btnDelSuche.Image"), System.Drawing.Image)
        Me.btnDelSuche.Location = New System.Drawing.Point(372, 10)
        Me.btnDelSuche.Name = "btnDelSuche"
        Me.btnDelSuche.Size = New System.Drawing.Size(30, 23)
        Me.btnDelSuche.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.btnDelSuche, "Suchefilter löschen")
        Me.btnDelSuche.UseVisualStyleBackColor = True
        '
        'txtsuche
        '
        Me.txtsuche.Location = New System.Drawing.Point(93, 11)
        Me.txtsuche.Name = "txtsuche"
        Me.txtsuche.Size = New System.Drawing.Size(244, 20)
        Me.txtsuche.TabIndex = 16
        '
        'lblSuche
        '
        Me.lblSuche.AutoSize = True
        Me.lblSuche.Location = New System.Drawing.Point(34, 15)
        Me.lblSuche.Name = "lblSuche"
        Me.lblSuche.Size = New System.Drawing.Size(44, 13)
        Me.lblSuche.TabIndex = 15
        Me.lblSuche.Text = "Suchen"
        '
        'btnSuche
        '
        Me.btnSuche.Image = CType(resources.GetObject("btnSuche.Image"), System.Drawing.Image)
        Me.btnSuche.Location = New System.Drawing.Point(340, 10)
        Me.btnSuche.Name = "btnSuche"
        Me.btnSuche.Size = New System.Drawing.Size(30, 23)
        Me.btnSuche.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnSuche, "Suchen")
        Me.btnSuche.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmKB_Presentation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 882)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKB_Presentation"
        Me.Text = "Kernbotschaften"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.StackPanelItem2.ResumeLayout(False)
        Me.StackPanelItem5.ResumeLayout(False)
        Me.TileFlowLayoutPanel2.ResumeLayout(False)
        Me.StackPanelItem1.ResumeLayout(False)
        Me.tilePanelApps.ResumeLayout(False)
        Me.ctxMenuGruppenansicht.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1Truedbgrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuEinträge.ResumeLayout(False)
        Me.StackPanelItem3.ResumeLayout(False)
        Me.TileFlowLayoutPanel1.ResumeLayout(False)
        Me.ctxMenuReport.ResumeLayout(False)
        Me.PanelBotschaft.ResumeLayout(False)
        Me.PnlAdmin.ResumeLayout(False)
        Me.PnlAdmin.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBotschaft As System.Windows.Forms.Panel
    Friend WithEvents ctxMenuGruppenansicht As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AbsenderAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbsenderAusblendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenuReport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ReportBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenuEinträge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EintragBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerEintragToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents StackPanelItem2 As CG.Controls.Grid.Container.StackPanelItem
    Private WithEvents TileFlowLayoutThemengruppe As CG.Controls.Grid.Container.TileFlowLayoutPanel
    Private WithEvents StackPanelItem1 As CG.Controls.Grid.Container.StackPanelItem
    Private WithEvents TileFlowLayoutAnspruchsgruppe As CG.Controls.Grid.Container.TileFlowLayoutPanel
    Friend WithEvents PlaceHolder As System.Windows.Forms.Panel
    Friend WithEvents PlaceHolder2 As System.Windows.Forms.Panel
    Friend WithEvents PlaceHolder1 As System.Windows.Forms.Panel
    Private WithEvents tilePanelApps As CG.Controls.Grid.Container.StackPanelItem
    Private WithEvents TileFlowStackAbsender As CG.Controls.Grid.Container.TileFlowLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents StackPanelItem4 As CG.Controls.Grid.Container.StackPanelItem
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents StackPanelItem3 As CG.Controls.Grid.Container.StackPanelItem
    Private WithEvents TileFlowLayoutPanel1 As CG.Controls.Grid.Container.TileFlowLayoutPanel
    Friend WithEvents TileReport As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents TileExcel As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents C1Truedbgrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents StackPanelItem5 As CG.Controls.Grid.Container.StackPanelItem
    Private WithEvents TileFlowLayoutPanel2 As CG.Controls.Grid.Container.TileFlowLayoutPanel
    Friend WithEvents TextImageTile1 As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents TextImageTile2 As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents TileNurAktiv As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents TileReaktiveBotschaften As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents TileHelp As CG.Controls.Grid.Container.TextImageTile
    Friend WithEvents AllgemeineEinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PnlAdmin As System.Windows.Forms.Panel
    Friend WithEvents cbboxShowGueltigkeit As System.Windows.Forms.CheckBox
    Friend WithEvents cbboxNurGueltige As System.Windows.Forms.CheckBox
    Friend WithEvents cbboxNurAktive As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents txtsuche As System.Windows.Forms.TextBox
    Friend WithEvents lblSuche As System.Windows.Forms.Label
    Friend WithEvents btnSuche As System.Windows.Forms.Button
    Friend WithEvents btnDelSuche As System.Windows.Forms.Button
End Class
