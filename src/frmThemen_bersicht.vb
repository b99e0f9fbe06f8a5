' Browses topics by category: selecting a node in the category tree rebinds the topic grid, and
' the grid's current row fills the detail fields, the development and communication trees, the
' person control and the issue controls. Because a node selection replaces the grid's data, code
' that locates a topic first selects its category node and only then sets the grid bookmark. The
' tool-strip search, the separate search form and a key passed to the constructor all locate
' topics this way. Detail forms open under the same MDI parent, and many handlers swallow
' exceptions, leaving the display as it was.
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports Themenmanagement.DB.clsEnums
Imports Themenmanagement.Utils
Imports Themenmanagement.Utils.clsTreeHelper


Public Class frmThemenübersicht
    ''' <summary>
    ''' Loads the category tree and the topics of one category; themen below loads all topics for
    ''' the searches.
    ''' </summary>
    Dim Kategorien As New db.Kategorie
    Dim themen As New db.Thema
    Dim SpaltenTitel As New Utils.Tabellenspalte
    Dim FoundItem As Integer = 0
    ''' <summary>
    ''' Topic number to locate once the form has loaded; 0 means none.
    ''' </summary>
    Dim iKeyValue As Integer = 0
    WithEvents fsuche As frmSuche
    WithEvents evh As MyGenericEventHandler = MyEventHandler
    ''' <summary>
    ''' Lookup tables from Stammdaten, bound to the two issue combo boxes through their Keyvalue and
    ''' Bezeichnung columns.
    ''' </summary>
    Dim issuerelevanztkb As New DataTable
    Dim issuerelevanztkbveraenderung As New DataTable
    Dim Stammdaten As New DB.clsStammdaten
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Sub New(ByVal keyvalue As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Only stored here, because the tree and grid it must select are filled in Load.
        iKeyValue = keyvalue
        ' Add any initialization after the InitializeComponent() call.


    End Sub
    Private Sub frmThemenübersicht_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono sizes a tool-strip text box by its text (none: width 0); this keeps the designed width.
        tstxtsuche.TextBox.MinimumSize = New Size(100, 0)

        Kategorien.Load_Treeview(TreeKategorien)
        ' Must be set before any Get_Themen call, including the one in Find_Keyvalue at the end of
        ' Load.
        themen.cpMainConnectionProvider = conn


        issuerelevanztkb = Stammdaten.Get_Stammdaten("IssueRelevanzQUAVAREL", "")
        issuerelevanztkbveraenderung = Stammdaten.Get_Stammdaten("IssueRelevanzQUAVARELVeraenderung", "")
        cbboxRelevanzQUAVAREL.DataSource = issuerelevanztkb
        cbboxRelevanzQUAVAREL.ValueMember = "Keyvalue"
        cbboxRelevanzQUAVAREL.DisplayMember = "Bezeichnung"

        cbboxissueveraenderung.DataSource = issuerelevanztkbveraenderung
        cbboxissueveraenderung.ValueMember = "Keyvalue"
        cbboxissueveraenderung.DisplayMember = "Bezeichnung"
        ' After the combo boxes are bound, so the found topic's issue values show.
        If iKeyValue <> 0 Then Find_Keyvalue(iKeyValue)
    End Sub

    Private Sub TreeKategorien_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeKategorien.AfterSelect
        Dim dtThemen As New DataTable
        ' The node's Tag holds the category number used to load that category's topics.
        dtThemen = Kategorien.Get_Themen(TreeKategorien.SelectedNode.Tag)
        For Each dr As DataRow In dtThemen.Rows
            ' Rows holding the 01.01.1900 date get DBNull instead, so the grid and the date fields
            ' show them as empty.
            If dr("Gueltig_Ab").ToString = "01.01.1900 00:00:00" Then dr("Gueltig_Ab") = System.DBNull.Value
            If dr("Gueltig_Bis").ToString = "01.01.1900 00:00:00" Then dr("Gueltig_Bis") = System.DBNull.Value
        Next
        ' Detaching the old source before rebinding lets the grid take the new table's columns,
        ' which then get their titles from the Themenuebersicht settings.
        C1Themen.DataSource = Nothing
        C1Themen.FetchRowStyles = True
        C1Themen.DataSource = dtThemen
        C1Themen.DataMember = dtThemen.TableName
        SpaltenTitel.Spaltentitel_aktualisieren(C1Themen, "Themenuebersicht", dtThemen, True)
        Try
            Refresh_Details()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub C1Themen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Themen.DoubleClick
        Try
            ' Opens the detail form for the grid's current row; any exception means no form is
            ' opened.
            Dim f As New frmDetail(C1Themen.Columns("themannr").Value)
            f.MdiParent = Me.MdiParent
            f.Show()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub C1Themen_FormatText(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles C1Themen.FormatText
        ' Also blanks that date when it reaches the grid as a value rather than DBNull.
        If e.Column.DataType.Name = "DateTime" And e.Value = "01.01.1900 00:00:00" Then e.Value = ""
    End Sub


    Private Sub C1Themen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Themen.MouseDown
        ' Moves the current row to the row under the pointer before anything else acts on it, so
        ' the details and a following double-click or menu command all use that row.
        C1Themen.Bookmark = C1Themen.RowContaining(e.Y)
        Refresh_Details()

    End Sub

    Private Sub ThemaAnzeigenbearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThemaAnzeigenbearbeitenToolStripMenuItem.Click
        C1Themen_DoubleClick(sender, e)
    End Sub

    Private Sub NeuesThemaEröffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuesThemaEröffnenToolStripMenuItem.Click
        Dim f As New frmDetail(0)
        f.MdiParent = Me.MdiParent
        ' Create_New runs before Show, so the form appears already prepared for a new topic.
        f.Create_New()

        f.Show()
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnrefresh.Click

        Try
            Dim Knoten As String
            ' Remembers the selected category's Tag, then reloads the tree and reselects the node
            ' with the same Tag. Knoten is converted to the integer SearchVal, so a Tag of "12"
            ' finds the node tagged 12. With no node selected, reading Tag throws before the
            ' reload, and the catch leaves everything unchanged.
            Knoten = TreeKategorien.SelectedNode.Tag
            Kategorien.Load_Treeview(TreeKategorien)
            TreeKategorien.SelectedNode = FindNode(TreeKategorien.Nodes, Knoten, Knoten)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the details from the grid's current row and from the topic loaded by its number. The
    ''' outer Try stops at the first failing step, so fields set before it keep their new values and
    ''' later ones keep the previous topic's values.
    ''' </summary>
    Private Sub Refresh_Details()
        Try
            Dim ThemaEntwicklung As New DB.ThemaEntwicklung
            Dim Kommunikation As New DB.Kommunikation
            Dim Thema As db.Thema
            ' & "" shows an empty field for a null text.
            txtTitel.Text = C1Themen.Columns("Titel").Value & ""
            txtBeschreibung.Text = C1Themen.Columns("Beschreibung").Value & ""
            Try
                ' Converting a DBNull date to text throws, so the catch shows an empty field for a
                ' missing date.
                txtGueltigab.Text = C1Themen.Columns("Gueltig_Ab").Value
            Catch ex As Exception
                txtGueltigab.Text = ""
            End Try
            Try

                txtGueltigBis.Text = C1Themen.Columns("Gueltig_Bis").Value
            Catch ex As Exception
                txtGueltigBis.Text = ""

            End Try

            txterstellt_am.Text = C1Themen.Columns("Erstellt_Am").Value
            txtmutiert_am.Text = C1Themen.Columns("mutiert_Am").Value
            txtSuchbegriffe.Text = C1Themen.Columns("Suchbegriffe").Value & ""
            cbaktiv.Checked = C1Themen.Columns("Aktiv").Value = True
            ' A new Thema is loaded for each refresh, so the editor text and the issue values
            ' always belong to the current row.
            Thema = New db.Thema
            Thema.cpMainConnectionProvider = conn



            Thema.Get_Thema(C1Themen.Columns("themanNr").Value)
            txtMutierer.Text = Thema.MutiererText
            txtKategorie.Text = C1Themen.Columns("Kategorie").Value
            ' Both trees are filled with the entries of the current topic.
            ThemaEntwicklung.Get_Eintraege(TreeEntwicklung, C1Themen.Columns("themanNr").Value)
            Kommunikation.Get_Eintraege(TreeKommunikation, C1Themen.Columns("themanNr").Value)
            ' The person control gets the connection, the logged-in employee and the topic number,
            ' with its toolbar hidden.
            ThemaPerson1.ConnectionString = sConnectionString
            ThemaPerson1.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value


            ThemaPerson1.ThemaNr = C1Themen.Columns("themanNr").Value
            txtKategorie.Text = C1Themen.Columns("Kategorie").Value
            ThemaPerson1.Show_Toolbar = False


            'Issue
            Try
                ' Null values reset the controls (unchecked, -1, empty) so nothing from the
                ' previously shown topic remains; a value without an entry (0) leaves a combo blank.
                If Thema.bIssue.IsNull Then
                    cbissue.Checked = False
                Else
                    cbissue.Checked = Thema.bIssue.Value
                End If
                cbboxRelevanzQUAVAREL.SelectedIndex = -1 ' Mono leaves an entry selected on -1 or a value without one
                If Thema.iIssue_Relevant_QUAVAREL.IsNull Then
                    cbboxRelevanzQUAVAREL.SelectedValue = -1
                Else

                    cbboxRelevanzQUAVAREL.SelectedValue = Thema.iIssue_Relevant_QUAVAREL.Value

                End If
                cbboxissueveraenderung.SelectedIndex = -1
                If Thema.iIssue_Relevant_Veraenderung.IsNull Then
                    cbboxissueveraenderung.SelectedValue = -1

                Else

                    cbboxissueveraenderung.SelectedValue = Thema.iIssue_Relevant_Veraenderung.Value

                End If
                If Thema.sIssue_Bemerkung.IsNull Then
                    txtIssueBemerkung.Text = ""
                Else
                    txtIssueBemerkung.Text = Thema.sIssue_Bemerkung.Value

                End If

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Depth-first search that checks each node before its children and returns the first node
    ''' whose Tag equals SearchVal, or Nothing when no node matches.
    ''' </summary>
    Public Function FindNode(ByVal _nodeCollection As TreeNodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As TreeNode
        For Each currenode As TreeNode In _nodeCollection
            If currenode.Tag = SearchVal Then Return currenode
            Dim result As TreeNode = FindNode(currenode.Nodes, SearchVal, SearchString)
            If Not result Is Nothing Then Return result
        Next
        Return Nothing

        ' Diese Rekursive funktion durchsucht den Baum. 

    End Function


    Private Sub TSBtnSuche_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBtnSuche.Click
        Dim itemscount As Integer
        Dim dtThemen As New DataTable
        ' Searches all topics, not only those of the selected category.
        dtThemen = themen.Get_Themen
        For Each dr As DataRow In dtThemen.Rows

            ' Case-insensitive substring match on keywords, title and description. An empty search
            ' text matches every row with a non-empty field, because InStr returns 1 for an empty
            ' search string. A null field counts as empty.
            If InStr(UCase(dr("Suchbegriffe") & ""), UCase(tstxtsuche.Text)) > 0 Or _
                  InStr(UCase(dr("Titel") & ""), UCase(tstxtsuche.Text)) > 0 Or _
                  InStr(UCase(dr("Beschreibung") & ""), UCase(tstxtsuche.Text)) > 0 Then
                ' Selecting the node raises AfterSelect, which rebinds the grid, so the grid's
                ' source is read only after this line. Each match selects again, so the last
                ' matching topic in Get_Themen order remains shown: with matches in categories 3
                ' and 7, the grid ends on category 7.
                TreeKategorien.SelectedNode = FindNode(TreeKategorien.Nodes, dr("kategorienr"), dr("Kategorienr"))
                Dim tab As New DataTable
                tab = C1Themen.DataSource

                ' Counts row positions in the grid's table; the position of the matching topic
                ' becomes the bookmark.
                itemscount = 0
                For Each drt As DataRow In tab.Rows
                    If drt("ThemanNr") = dr("ThemanNr") Then C1Themen.Bookmark = itemscount
                    itemscount += 1
                Next
            End If
        Next
        ' Shows the details of the row the search finally left current.
        Refresh_Details()

    End Sub

    Private Sub tstxtsuche_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstxtsuche.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then
            TSBtnSuche_Click(sender, e)
        End If
    End Sub

    Private Sub TSBtnFilterAufheben_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBtnFilterAufheben.Click
        ' Only clears the search text; the tree and grid stay as they are.
        tstxtsuche.Text = ""
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim dtThemen As New DataTable
        dtThemen = themen.Get_Themen
        ' Each click creates a new search form and assigns it to the WithEvents field, so only the
        ' latest form's Treffer events are handled here.
        fsuche = New frmSuche
        fsuche.MdiParent = Me.MdiParent
        fsuche.SuchData = dtThemen
        fsuche.txtSuchbegriff.Text = tstxtsuche.Text
        fsuche.Show()

    End Sub
    ''' <summary>
    ''' Locates a topic by number the same way as the tool-strip search: it selects the topic's
    ''' category node, which rebinds the grid, then bookmarks the topic's row and refreshes the
    ''' details.
    ''' </summary>
    Private Sub Find_Keyvalue(ByVal Keyvalue As Integer)
        Dim ItemsCount As Integer
        Dim dtThemen As New DataTable
        dtThemen = themen.Get_Themen
        For Each dr As DataRow In dtThemen.Rows

            If dr("ThemanNr") = Keyvalue Then
                TreeKategorien.SelectedNode = FindNode(TreeKategorien.Nodes, dr("kategorienr"), dr("Kategorienr"))
                Dim tab As New DataTable
                tab = C1Themen.DataSource

                For Each drt As DataRow In tab.Rows
                    If drt("ThemanNr") = dr("ThemanNr") Then C1Themen.Bookmark = ItemsCount
                    ItemsCount += 1
                Next
            End If
        Next
        Refresh_Details()
    End Sub

    ''' <summary>
    ''' A hit chosen in the search form opens that topic in a detail form.
    ''' </summary>
    Private Sub fsuche_Treffer_Anzeigen(ByVal keyvalues As Integer) Handles fsuche.Treffer_Anzeigen
        Try
            Dim f As New frmDetail(keyvalues)
            f.MdiParent = Me.MdiParent
            f.Show()
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A double-clicked hit in the search form is located in this form's tree and grid instead.
    ''' </summary>
    Private Sub fsuche_Treffer_DoubleClicked(ByVal keyvalue As Integer) Handles fsuche.Treffer_DoubleClicked
        Find_Keyvalue(keyvalue)
    End Sub

    Private Sub tstxtsuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstxtsuche.Click

    End Sub

    Private Sub TSBtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNew.Click
        NeuesThemaEröffnenToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' When evh raises Thema_Closed, the tree is rebuilt and the previously selected category is
    ''' selected again, as with the refresh button.
    ''' </summary>
    Private Sub evh_Thema_Closed1() Handles evh.Thema_Closed
        Try
            Dim Knoten As String
            Knoten = TreeKategorien.SelectedNode.Tag
            Kategorien.Load_Treeview(TreeKategorien)
            TreeKategorien.SelectedNode = FindNode(TreeKategorien.Nodes, Knoten, Knoten)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ApplikationSucheToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplikationSucheToolStripMenuItem.Click

    End Sub
End Class
