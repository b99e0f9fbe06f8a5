<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_KBParam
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_KBParam))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnNew = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KommunikationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NeuerEintragToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EintragLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LBRolle = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.clbAbsender = New System.Windows.Forms.CheckedListBox()
        Me.clbAnspruchsgruppe = New System.Windows.Forms.CheckedListBox()
        Me.clbThemengruppe = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnSpeichern = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit, Me.ToolStripSeparator1, Me.TSBtnNew, Me.TSBtnCopy, Me.TSBtnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(948, 25)
        Me.ToolStrip1.TabIndex = 10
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
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.KommunikationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(948, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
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
        'LBRolle
        '
        Me.LBRolle.FormattingEnabled = True
        Me.LBRolle.Location = New System.Drawing.Point(12, 83)
        Me.LBRolle.Name = "LBRolle"
        Me.LBRolle.Size = New System.Drawing.Size(188, 147)
        Me.LBRolle.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Rolle"
        '
        'clbAbsender
        '
        Me.clbAbsender.FormattingEnabled = True
        Me.clbAbsender.Location = New System.Drawing.Point(218, 83)
        Me.clbAbsender.Name = "clbAbsender"
        Me.clbAbsender.Size = New System.Drawing.Size(188, 154)
        Me.clbAbsender.TabIndex = 13
        '
        'clbAnspruchsgruppe
        '
        Me.clbAnspruchsgruppe.FormattingEnabled = True
        Me.clbAnspruchsgruppe.Location = New System.Drawing.Point(412, 83)
        Me.clbAnspruchsgruppe.Name = "clbAnspruchsgruppe"
        Me.clbAnspruchsgruppe.Size = New System.Drawing.Size(188, 154)
        Me.clbAnspruchsgruppe.TabIndex = 14
        '
        'clbThemengruppe
        '
        Me.clbThemengruppe.FormattingEnabled = True
        Me.clbThemengruppe.Location = New System.Drawing.Point(606, 83)
        Me.clbThemengruppe.Name = "clbThemengruppe"
        Me.clbThemengruppe.Size = New System.Drawing.Size(188, 154)
        Me.clbThemengruppe.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Absender"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(409, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Anspruchgruppe"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(603, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Themengruppe"
        '
        'BtnSpeichern
        '
        Me.BtnSpeichern.Location = New System.Drawing.Point(800, 83)
        Me.BtnSpeichern.Name = "BtnSpeichern"
        Me.BtnSpeichern.Size = New System.Drawing.Size(75, 23)
        Me.BtnSpeichern.TabIndex = 19
        Me.BtnSpeichern.Text = "Speichern"
        Me.BtnSpeichern.UseVisualStyleBackColor = True
        '
        'frm_KBParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 247)
        Me.Controls.Add(Me.BtnSpeichern)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.clbThemengruppe)
        Me.Controls.Add(Me.clbAnspruchsgruppe)
        Me.Controls.Add(Me.clbAbsender)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LBRolle)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frm_KBParam"
        Me.Text = "KB_Parameter"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KommunikationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuerEintragToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EintragLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LBRolle As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents clbAbsender As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbAnspruchsgruppe As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbThemengruppe As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnSpeichern As System.Windows.Forms.Button
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
