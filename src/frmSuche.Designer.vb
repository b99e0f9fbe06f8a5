<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuche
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuche))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TSBtnQuit = New System.Windows.Forms.ToolStripButton
        Me.lblSuchbegriff = New System.Windows.Forms.Label
        Me.txtSuchbegriff = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSuche = New System.Windows.Forms.Button
        Me.C1Suchresultat = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.ctxmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AnzeigenInNeuemFensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.AnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÜbersichtAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cbfreitext = New System.Windows.Forms.CheckBox
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.C1Suchresultat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxmenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnQuit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(346, 25)
        Me.ToolStrip1.TabIndex = 6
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
        'lblSuchbegriff
        '
        Me.lblSuchbegriff.AutoSize = True
        Me.lblSuchbegriff.Location = New System.Drawing.Point(3, 16)
        Me.lblSuchbegriff.Name = "lblSuchbegriff"
        Me.lblSuchbegriff.Size = New System.Drawing.Size(61, 13)
        Me.lblSuchbegriff.TabIndex = 7
        Me.lblSuchbegriff.Text = "Suchbegriff"
        '
        'txtSuchbegriff
        '
        Me.txtSuchbegriff.Location = New System.Drawing.Point(70, 13)
        Me.txtSuchbegriff.Name = "txtSuchbegriff"
        Me.txtSuchbegriff.Size = New System.Drawing.Size(189, 20)
        Me.txtSuchbegriff.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbfreitext)
        Me.Panel1.Controls.Add(Me.btnSuche)
        Me.Panel1.Controls.Add(Me.lblSuchbegriff)
        Me.Panel1.Controls.Add(Me.txtSuchbegriff)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(346, 63)
        Me.Panel1.TabIndex = 9
        '
        'btnSuche
        '
        Me.btnSuche.Location = New System.Drawing.Point(265, 10)
        Me.btnSuche.Name = "btnSuche"
        Me.btnSuche.Size = New System.Drawing.Size(75, 23)
        Me.btnSuche.TabIndex = 9
        Me.btnSuche.Text = "Suchen"
        Me.btnSuche.UseVisualStyleBackColor = True
        '
        'C1Suchresultat
        '
        Me.C1Suchresultat.AllowDrag = True
        Me.C1Suchresultat.AllowDrop = True
        Me.C1Suchresultat.AllowUpdate = False
        Me.C1Suchresultat.AlternatingRows = True
        Me.C1Suchresultat.ContextMenuStrip = Me.ctxmenu
        Me.C1Suchresultat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Suchresultat.FetchRowStyles = True
        Me.C1Suchresultat.FilterBar = True
        Me.C1Suchresultat.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1Suchresultat.Images.Add(CType(resources.GetObject("C1Suchresultat.Images"), System.Drawing.Image))
        Me.C1Suchresultat.Location = New System.Drawing.Point(0, 88)
        Me.C1Suchresultat.Name = "C1Suchresultat"
        Me.C1Suchresultat.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1Suchresultat.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1Suchresultat.PreviewInfo.ZoomFactor = 75
        Me.C1Suchresultat.PrintInfo.PageSettings = CType(resources.GetObject("C1Suchresultat.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1Suchresultat.Size = New System.Drawing.Size(346, 308)
        Me.C1Suchresultat.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.C1Suchresultat.TabIndex = 11
        Me.C1Suchresultat.Text = "C1TrueDBGrid1"
        Me.C1Suchresultat.PropBag = resources.GetString("C1Suchresultat.PropBag")
        '
        'ctxmenu
        '
        Me.ctxmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnzeigenInNeuemFensterToolStripMenuItem, Me.ToolStripMenuItem1, Me.AnzeigenToolStripMenuItem, Me.ÜbersichtAnzeigenToolStripMenuItem})
        Me.ctxmenu.Name = "ctxmenu"
        Me.ctxmenu.Size = New System.Drawing.Size(218, 76)
        '
        'AnzeigenInNeuemFensterToolStripMenuItem
        '
        Me.AnzeigenInNeuemFensterToolStripMenuItem.Name = "AnzeigenInNeuemFensterToolStripMenuItem"
        Me.AnzeigenInNeuemFensterToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AnzeigenInNeuemFensterToolStripMenuItem.Text = "Anzeigen in neuem Fenster"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(214, 6)
        '
        'AnzeigenToolStripMenuItem
        '
        Me.AnzeigenToolStripMenuItem.Name = "AnzeigenToolStripMenuItem"
        Me.AnzeigenToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.AnzeigenToolStripMenuItem.Text = "Anzeigen"
        '
        'ÜbersichtAnzeigenToolStripMenuItem
        '
        Me.ÜbersichtAnzeigenToolStripMenuItem.Name = "ÜbersichtAnzeigenToolStripMenuItem"
        Me.ÜbersichtAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.ÜbersichtAnzeigenToolStripMenuItem.Text = "Übersicht anzeigen"
        '
        'cbfreitext
        '
        Me.cbfreitext.AutoSize = True
        Me.cbfreitext.Location = New System.Drawing.Point(24, 39)
        Me.cbfreitext.Name = "cbfreitext"
        Me.cbfreitext.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbfreitext.Size = New System.Drawing.Size(60, 17)
        Me.cbfreitext.TabIndex = 10
        Me.cbfreitext.Text = "Freitext"
        Me.cbfreitext.UseVisualStyleBackColor = True
        '
        'frmSuche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 396)
        Me.Controls.Add(Me.C1Suchresultat)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSuche"
        Me.Text = "Suchen"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.C1Suchresultat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxmenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblSuchbegriff As System.Windows.Forms.Label
    Friend WithEvents txtSuchbegriff As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSuche As System.Windows.Forms.Button
    Friend WithEvents C1Suchresultat As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ctxmenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzeigenInNeuemFensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜbersichtAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cbfreitext As System.Windows.Forms.CheckBox
End Class
