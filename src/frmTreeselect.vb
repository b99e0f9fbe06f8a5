''' <summary>
''' Modal picker of the category tree. "OESelectSingle": the picked category's number is returned
''' in SelectedValues. "OESelectMulti": several categories are checked and their names returned
''' in ncoltext (1-based). OK closes with DialogResult.OK.
''' </summary>
Public Class frmTreeselect
    Inherits Form

    Friend WithEvents TreeKategorien As New TreeView
    Friend WithEvents btnOK As New Button
    Private btnAbbrechen As New Button
    Private Modus As String

    Public SelectedValues As Object
    Public ncoltext As New Collection

    Public Sub New(ByVal Modus As String)
        Me.Modus = Modus
        Me.Text = "Kategorie auswählen"
        Me.Size = New Size(320, 420)
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        TreeKategorien.Dock = DockStyle.Fill
        TreeKategorien.CheckBoxes = (Modus = "OESelectMulti")
        TreeKategorien.HideSelection = False
        btnOK.Text = "OK"
        btnOK.Dock = DockStyle.Bottom
        btnAbbrechen.Text = "Abbrechen"
        btnAbbrechen.Dock = DockStyle.Bottom
        btnAbbrechen.DialogResult = DialogResult.Cancel
        Me.CancelButton = btnAbbrechen
        Me.Controls.Add(TreeKategorien)
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnAbbrechen)
        Dim Kategorien As New db.Kategorie
        Kategorien.Load_Treeview(TreeKategorien)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Modus = "OESelectMulti" Then
            ncoltext.Clear()
            Sammle_Checked(TreeKategorien.Nodes)
        Else
            If TreeKategorien.SelectedNode Is Nothing Then Exit Sub
            SelectedValues = CInt(TreeKategorien.SelectedNode.Tag)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub TreeKategorien_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeKategorien.NodeMouseDoubleClick
        If Modus <> "OESelectMulti" Then btnOK.PerformClick()
    End Sub

    Private Sub Sammle_Checked(ByVal nodes As TreeNodeCollection)
        For Each n As TreeNode In nodes
            If n.Checked Then ncoltext.Add(n.Text)
            Sammle_Checked(n.Nodes)
        Next
    End Sub
End Class
