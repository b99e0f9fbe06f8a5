' Searches topics and lists the hits in a grid, then passes the chosen hit's ThemaNr on. A search
' fills the shared table dt either from a free-text database query through Thema or by filtering
' the rows of SuchData in memory, and then rebinds the grid to dt. Load must run first because it
' creates dt's columns, and it starts a search at once if a search term is already set. The menu
' items read the hidden first grid column of the current row and either raise an event or open a
' new topic window.
Option Explicit On

Imports Themenmanagement.db

Public Class frmSuche

#Region "Properties"
    ''' <summary>
    ''' Read only by the non-free-text search, which needs the columns Themannr, Kategorienr, Titel,
    ''' Suchbegriffe and Beschreibung.
    ''' </summary>
    Private m_suchdata As DataTable
    Public Property SuchData() As DataTable
        Get
            SuchData = m_suchdata
        End Get
        Set(ByVal Value As DataTable)
            m_suchdata = Value
        End Set
    End Property

    Private m_suchtree As TreeView
    Public Property SuchTree() As TreeView
        Get
            SuchTree = m_suchtree
        End Get
        Set(ByVal Value As TreeView)
            m_suchtree = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Holds the hits, and the grid stays bound to this same object. Column positions 0 to 2
    ''' (ThemaNr, KategorieNr, Bezeichnung) match the index writes below and the grid column widths.
    ''' </summary>
    Private dt As New DataTable

#Region "Events"
    ''' <summary>
    ''' Both events carry the ThemaNr of the grid's current row.
    ''' </summary>
    Public Event Treffer_DoubleClicked(ByVal keyvalue As Integer)
    Public Event Treffer_Anzeigen(ByVal keyvalues As Integer)
#End Region

#Region "Events"

    Private Sub frmSuche_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columns added by name alone are String columns, so the numbers are stored as text and
        ' later checked with IsNumeric.
        dt.Columns.Add("ThemaNr")
        dt.Columns.Add("KategorieNr")
        dt.Columns.Add("Bezeichnung")

        If txtSuchbegriff.Text <> "" Then
            'Sofort Suchen nach neuer Suchanfrage
            btnSuche_Click(sender, e)
        End If

    End Sub

    Private Sub btnSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuche.Click

        ' Only the rows are cleared, so the columns from Load stay and each search replaces the
        ' previous hits.
        dt.Rows.Clear()

        If cbfreitext.Checked = True Then
            Dim t_data As New DataTable
            Dim t_thema As New Thema
            Dim neueZeile As DataRow

            ' The query runs over the connection held in conn, and its result columns are copied
            ' by name into dt's fixed positions.
            t_thema.cpMainConnectionProvider = conn
            t_data = t_thema.Freitext_Suche(txtSuchbegriff.Text)
            For Each row As DataRow In t_data.Rows
                neueZeile = dt.NewRow
                neueZeile(0) = row("Themannr")
                neueZeile(1) = row("Kategorienr")
                neueZeile(2) = row("Titel")
                dt.Rows.Add(neueZeile)
            Next row


        Else

            For Each row As DataRow In SuchData.Rows
                ' This is a case-insensitive substring match on title, keywords or description.
                ' SuchData must be set beforehand and must have these columns. A null field counts as
                ' empty.
                If InStr(UCase(row("Titel") & ""), UCase(txtSuchbegriff.Text)) > 0 Or InStr(UCase(row("Suchbegriffe") & ""), UCase(txtSuchbegriff.Text)) > 0 Or _
            InStr(UCase(row("Beschreibung") & ""), UCase(txtSuchbegriff.Text)) > 0 Then

                    Dim neueZeile As DataRow
                    neueZeile = dt.NewRow
                    neueZeile(0) = row("Themannr")
                    neueZeile(1) = row("Kategorienr")
                    neueZeile(2) = row("Titel")
                    dt.Rows.Add(neueZeile)

                End If

            Next
        End If

        ' Because dt is the same object every time, the source is cleared first so the grid binds
        ' again.
        C1Suchresultat.DataSource = Nothing
        C1Suchresultat.DataSource = dt

        C1Suchresultat.DataMember = dt.TableName
        ' A width of 0 hides ThemaNr, but the menu handlers can still read it through
        ' Columns(0).Value.
        C1Suchresultat.Splits(0).DisplayColumns(0).Width = 0
        C1Suchresultat.Splits(0).DisplayColumns(1).Width = 100
        C1Suchresultat.Splits(0).DisplayColumns(2).Width = 200


        ' Selecting the term lets the next typed term replace it.
        txtSuchbegriff.SelectAll()


    End Sub


    Private Sub txtSuchbegriff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSuchbegriff.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSuche_Click(sender, e)
        End If
    End Sub

    Private Sub AnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnzeigenToolStripMenuItem.Click
        ' Without a current hit (empty result) the menu items do nothing.
        If Not IsNumeric(C1Suchresultat.Columns(0).Value) Then Exit Sub
        RaiseEvent Treffer_Anzeigen(CInt(C1Suchresultat.Columns(0).Value))
    End Sub

    ''' <summary>
    ''' Any exception from showing the hit is swallowed, and a double-click raises Treffer_Anzeigen.
    ''' </summary>
    Private Sub C1Suchresultat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Suchresultat.DoubleClick
        Try
            AnzeigenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub C1Suchresultat_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Suchresultat.MouseDown
        ' Moves the current row to the row under the mouse, so the context menu acts on the
        ' clicked hit.
        C1Suchresultat.Bookmark = C1Suchresultat.RowContaining(e.Y)
    End Sub

    Private Sub AnzeigenInNeuemFensterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnzeigenInNeuemFensterToolStripMenuItem.Click
        If Not IsNumeric(C1Suchresultat.Columns(0).Value) Then Exit Sub

        Dim showTopic As New frmThemenübersicht(CInt(C1Suchresultat.Columns(0).Value))
        ' The new window opens inside the same MDI parent as this form.
        showTopic.MdiParent = Me.MdiParent
        showTopic.Show()

    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub ÜbersichtAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜbersichtAnzeigenToolStripMenuItem.Click
        If Not IsNumeric(C1Suchresultat.Columns(0).Value) Then Exit Sub
        ' This menu item raises Treffer_DoubleClicked, while a double-click on the grid raises
        ' Treffer_Anzeigen.
        RaiseEvent Treffer_DoubleClicked(CInt(C1Suchresultat.Columns(0).Value))

    End Sub
#End Region


End Class
