' Shows a filterable, grouped grid of entries taken from one table loaded through DB.clsKB, and
' lets the user narrow it with three rows of toggle tiles (sender, Anspruchsgruppe, Themengruppe),
' status tiles, checkboxes and a text search. Load_Data builds the tiles from clsKB master data
' and styles them from a clsLayout file, then preselects tiles from the current user's role. Each
' tile click or filter change calls Update_view, which turns the selected tiles into a DataView
' row filter over tblkb and copies the matching rows into tbltemp. format_grid then applies the
' text search to tbltemp, binds it to the grid and sets grouping and column layout. Report and
' Excel export work on whatever tbltemp and the grid hold at that moment, and each export is
' logged through clsKB.Insert_userlog.
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports C1.Win.C1TrueDBGrid
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Imports CG.Controls.Grid.Container

Public Class frmKB_Presentation
    ''' <summary>
    ''' Holds master data (absender, Anspruchsgruppe, Themengruppe), parameters and role lookups,
    ''' and writes the user log; Get_Stammdaten must run before its tables are read.
    ''' </summary>
    Dim kb As New clsKB
    ''' <summary>
    ''' Full result of SelectAll; every filter starts again from this table, so it is reloaded after
    ''' an entry is created or edited.
    ''' </summary>
    Dim tblkb As New DataTable
    Dim kbtblkb As New DB.clsKB
    ''' <summary>
    ''' Rows of tblkb that match the current tile and checkbox filters; this is the table bound to
    ''' the grid and handed to reports.
    ''' </summary>
    Dim tbltemp As New DataTable
    ''' <summary>
    ''' Scratch table that format_grid uses to hold the text-search matches before they are copied
    ''' back into tbltemp.
    ''' </summary>
    Dim tbltemp1 As New DataTable
    ''' <summary>
    ''' When False, the sender tiles are hidden, the sender columns are removed from tbltemp and
    ''' duplicate rows are merged.
    ''' </summary>
    Dim Show_Absender As Boolean = False
    Dim sec As New Utils.MySecurity
    Dim TileW As Integer = 120
    Dim TileH As Integer = 70
    ''' <summary>
    ''' Colours, sizes, fonts and texts for all tiles and panels, read from the file named by
    ''' parameter 4 during Form1_Load.
    ''' </summary>
    Dim layout As New clsLayout
    ''' <summary>
    ''' Windows identity of the process; Get_Username derives the log user name from it.
    ''' </summary>
    Dim ouser As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent())
    ''' <summary>
    ''' Re-runs the search filter and recomputes column widths, because the Artikel column width is
    ''' derived from the grid width.
    ''' </summary>
    Private Sub frmKB_Presentation_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        format_grid()
    End Sub
    Public Sub Login_log(ByVal username As String)
        kb.Insert_userlog(username, "Login", "")
    End Sub
    Private Sub frmBG_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Order matters: Load_Data needs the layout loaded first, because it styles every tile from
    ''' it. Update_view needs the tiles and the role preselection made by Load_Data. The login is
    ''' logged last.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Me.Cursor = Cursors.Default
        kb.Get_Stammdaten()
        ' Parameter 4 from clsKB is passed as the layout file to load.
        layout.Load_Layoutfile(kb.Get_Parameter(4))
        Load_Data()
        Update_view()
        kb.Insert_userlog(Get_Username, "Login", "")

    End Sub
    Private Function Get_Username() As String
        Dim suser As String = ouser.Identity.Name
        Return suser.Substring(suser.IndexOf("\") + 1)
    End Function
    ''' <summary>
    ''' Toggles the first Anspruchsgruppe tile twice. That leaves its selection as it was but
    ''' rebuilds the view twice. The panel must hold at least one tile, or Controls(0) throws.
    ''' </summary>
    Public Sub refresh_view()
        Dim tile As TextImageTile
        tile = TileFlowLayoutAnspruchsgruppe.Controls(0)
        TileNewClick(tile, Nothing)
        TileNewClick(tile, Nothing)
    End Sub
    ''' <summary>
    ''' Builds all tile rows from master data, styles the fixed tiles, loads the full entry table,
    ''' applies security and then selects the tiles listed in the user's role. Tiles are only ever
    ''' added, never removed, so calling this twice duplicates every tile.
    ''' </summary>
    Public Sub Load_Data()
        kb.Get_Stammdaten()

        Dim Anzahl_Applications As Integer = 0
        For Each rw As DataRow In kb.absender.Rows
            If rw("Aktiv") = True Then
                Anzahl_Applications += 1
            End If
        Next
        Anzahl_Applications = Anzahl_Applications / 2
        Anzahl_Applications = Anzahl_Applications * (TileW + 20)
        For Each rw As DataRow In kb.absender.Rows


            ' Only senders marked Aktiv get a tile. The tile's Tag carries Absendernr, which
            ' Update_view puts into the row filter and the role preselection compares against.
            If rw("Aktiv") = True Then
                Dim tile As New TextImageTile
                tile.Description = rw("Bezeichnung")
                tile.Tag = rw("Absendernr")

                tile.BackColorFrom = layout.TileAbsender_Background_From
                tile.BackColorTo = layout.TileAbsender_Background_To
                tile.Height = layout.TileAbsender_Height
                tile.Width = layout.TileAbsender_Width

                tile.Font = New Font(tile.Font.FontFamily, layout.TileAbsender_Fontsize)
                tile.ForeColor = layout.TileAbsender_Fontcolor
                tile.SelectionColor = layout.TileAbsender_SelectionColor
                TileFlowStackAbsender.Controls.Add(tile)
                ' All dynamic tiles share TileNewClick, which toggles the clicked tile and
                ' refreshes the view.
                AddHandler tile.Click, AddressOf TileNewClick

            End If
        Next
        tilePanelApps.Font = New Font(tilePanelApps.Font.FontFamily, layout.TileAbsender_Header_FontSize)
        tilePanelApps.ForeColor = layout.TileAbsender_Header_FontColor

        Anzahl_Applications = 0
        For Each rw As DataRow In kb.Anspruchsgruppe.Rows
            If rw("Aktiv") = True Then
                Anzahl_Applications += 1
            End If
        Next
        Anzahl_Applications = Anzahl_Applications / 3
        Anzahl_Applications = Anzahl_Applications + 1
        Anzahl_Applications = Anzahl_Applications * (TileW + 20)

        ' Unlike the sender and Themengruppe loops, this loop makes a tile for every row, with no
        ' Aktiv check. Tag carries anspruchgruppenr.
        For Each rw As DataRow In kb.Anspruchsgruppe.Rows
            Dim tile As New TextImageTile
            tile.Description = rw("Bezeichnung")
            tile.Tag = rw("anspruchgruppenr")

            tile.BackColorFrom = layout.TileAnspruchgruppe_Background_From
            tile.BackColorTo = layout.TileAnspruchgruppe_Background_To
            tile.Height = layout.TileAnspruchgruppe_Height
            tile.Width = layout.TileAnspruchgruppe_Width
            tile.Font = New Font(tile.Font.FontFamily, layout.TileAnspruchgruppe_Fontsize)
            tile.ForeColor = layout.TileAnspruchgruppe_Fontcolor

            tile.SelectionColor = layout.TileAnspruchgruppe_SelectionColor
            TileFlowLayoutAnspruchsgruppe.Controls.Add(tile)
            AddHandler tile.Click, AddressOf TileNewClick

        Next
        StackPanelItem1.Font = New Font(TileFlowLayoutAnspruchsgruppe.Font.FontFamily, layout.TileAnspruchgruppe_Header_FontSize)
        StackPanelItem1.ForeColor = layout.TileAnspruchgruppe_Header_FontColor


        ' Only active Themengruppe rows get a tile; Tag carries Themengruppenr.
        For Each rw As DataRow In kb.Themengruppe.Rows

            If rw("Aktiv") = True Then
                Dim tile As New TextImageTile
                tile.Description = rw("Bezeichnung")
                tile.Tag = rw("Themengruppenr")


                tile.BackColorFrom = layout.TileThemenGruppe_Background_From
                tile.BackColorTo = layout.TileThemenGruppe_Background_To
                tile.Height = layout.TileThemenGruppe_Height
                tile.Width = layout.TileThemenGruppe_Width
                tile.Font = New Font(tile.Font.FontFamily, layout.TileThemenGruppe_Fontsize)
                tile.ForeColor = layout.TileThemenGruppe_Fontcolor

                tile.SelectionColor = layout.TileThemenGruppe_SelectionColor
                TileFlowLayoutThemengruppe.Controls.Add(tile)
                AddHandler tile.Click, AddressOf TileNewClick
            End If
        Next
        StackPanelItem2.Font = New Font(TileFlowLayoutThemengruppe.Font.FontFamily, layout.TileThemenGruppe_Header_FontSize)
        StackPanelItem2.ForeColor = layout.TileThemenGruppe_Header_FontColor

        StackPanelItem3.Font = New Font(TileFlowLayoutPanel1.Font.FontFamily, layout.TileExport_Header_Fontsize)
        StackPanelItem3.ForeColor = layout.TileExport_Header_Fontcolor

        StackPanelItem4.Font = New Font(TileFlowLayoutPanel1.Font.FontFamily, layout.TileExport_Header_Fontsize)
        StackPanelItem4.ForeColor = layout.TileExport_Header_Fontcolor

        TileReport.BackColorFrom = layout.TileExport_Background_From
        TileReport.BackColorTo = layout.TileExport_Background_To
        TileReport.Height = layout.TileExport_Height
        TileReport.Width = layout.TileExport_Width
        TileReport.Font = New Font(TileReport.Font.FontFamily, layout.TileExport_Fontsize)
        TileReport.ForeColor = layout.TileExport_FontColor

        TileExcel.BackColorFrom = layout.TileExport_Background_From
        TileExcel.BackColorTo = layout.TileExport_Background_To
        TileExcel.Height = layout.TileExport_Height
        TileExcel.Width = layout.TileExport_Width
        TileExcel.Font = New Font(TileExcel.Font.FontFamily, layout.TileExport_Fontsize)
        TileExcel.ForeColor = layout.TileExport_FontColor

        StackPanelItem5.Font = New Font(TileFlowLayoutPanel2.Font.FontFamily, layout.TileSelection_Header_Fontsize)
        StackPanelItem5.ForeColor = layout.TileSelection_Header_Fontcolor

        TextImageTile1.BackColorFrom = layout.TileSelection_Background_From
        TextImageTile1.BackColorTo = layout.TileSelection_Background_To
        TextImageTile1.Height = layout.TileSelection_Height
        TextImageTile1.Width = layout.TileSelection_Width
        TextImageTile1.Font = New Font(TextImageTile1.Font.FontFamily, layout.TileSelection_Fontsize)
        TextImageTile1.ForeColor = layout.TileSelection_FontColor

        TextImageTile2.BackColorFrom = layout.TileSelection_Background_From
        TextImageTile2.BackColorTo = layout.TileSelection_Background_To
        TextImageTile2.Height = layout.TileSelection_Height
        TextImageTile2.Width = layout.TileSelection_Width
        TextImageTile2.Font = New Font(TextImageTile2.Font.FontFamily, layout.TileSelection_Fontsize)
        TextImageTile2.ForeColor = layout.TileSelection_FontColor

        TileNurAktiv.BackColorFrom = layout.TileAktiv_Background_From
        TileNurAktiv.BackColorTo = layout.TileAktiv_Background_To
        TileNurAktiv.Height = layout.TileAktiv_Height
        TileNurAktiv.Width = layout.TileAktiv_Width
        TileNurAktiv.Font = New Font(TileNurAktiv.Font.FontFamily, layout.TileAktiv_Fontsize)
        TileNurAktiv.ForeColor = layout.TileAktiv_FontColor

        ' The status tiles get their captions from the layout file as well as their colours, so
        ' their wording is set there and not in the designer.
        TileNurAktiv.Description = layout.TileAktiv_Text
        TileNurAktiv.SelectionColor = layout.TileAktiv_SelectionColor

        TileReaktiveBotschaften.BackColorFrom = layout.TileReaktiv_Background_From
        TileReaktiveBotschaften.BackColorTo = layout.TileReaktiv_Background_To
        TileReaktiveBotschaften.Height = layout.TileReaktiv_Height
        TileReaktiveBotschaften.Width = layout.TileReaktiv_Width
        TileReaktiveBotschaften.Font = New Font(TileReaktiveBotschaften.Font.FontFamily, layout.TileReaktiv_Fontsize)
        TileReaktiveBotschaften.ForeColor = layout.TileReaktiv_FontColor

        TileReaktiveBotschaften.Description = layout.TileReaktiv_Text
        TileReaktiveBotschaften.SelectionColor = layout.TileReaktiv_SelectionColor

        TileHelp.BackColorFrom = layout.TileHelp_Background_From
        TileHelp.BackColorTo = layout.TileHelp_Background_To
        TileHelp.Height = layout.TileHelp_Height
        TileHelp.Width = layout.TileHelp_Width
        TileHelp.Font = New Font(TileHelp.Font.FontFamily, layout.TileHelp_Fontsize)
        TileHelp.ForeColor = layout.TileHelp_FontColor

        TileHelp.Description = layout.TileHelp_Text

        ' Unbinds the grid before tblkb is replaced, so the grid does not keep showing the old
        ' table.
        C1Truedbgrid1.DataSource = Nothing
        kbtblkb.cpMainConnectionProvider = conn
        ' Loads every entry once; later filtering works on this DataTable in memory, without new
        ' queries.
        tblkb = kbtblkb.SelectAll

        ' A read-only "Show_Absender" data object hides the sender row; otherwise the sender row
        ' is shown.
        If sec.Check_DataObjectReadonly("Show_Absender") = True Then
            Show_Absender = False
        Else
            Show_Absender = True
        End If

        If Show_Absender = True Then
            PlaceHolder.Visible = True
            tilePanelApps.Visible = True
        Else
            PlaceHolder.Visible = False
            tilePanelApps.Visible = False
        End If
        ' Changing these checkboxes raises CheckedChanged, which calls Update_view. That can
        ' happen here, before the role preselection below; Form1_Load runs Update_view again
        ' afterwards.
        cbboxNurAktive.Checked = True
        cbboxNurGueltige.Checked = True
        cbboxShowGueltigkeit.Checked = False
        sec.Set_Form_Security(Me)

        If clsmitarbeiter.iMitarbeiternr = -1 Then
            'Die Parameterrolle ist vorgeben
        End If



        Dim colabsendernr As New Collection
        Dim colanspruchsgruppenr As New Collection
        Dim colthemengruppenr As New Collection

        ' The role is looked up for the current employee number. Its parameters fill the three
        ' collections with the tile numbers to preselect.
        Dim iCurrentRolle As Integer = kb.Get_CurrentRolle(CInt(clsmitarbeiter.iMitarbeiternr))
        kb.Get_Rollenparameter(iCurrentRolle, colabsendernr, colanspruchsgruppenr, colthemengruppenr)

        'Absenderstack aktivieren
        Dim v As Integer
        ' Collections are 1-based. For each number in the role, the first tile whose Tag equals it
        ' is selected and the inner search stops. A number with no matching tile selects nothing.
        For v = 1 To colabsendernr.Count
            Dim tile As TextImageTile
            For Each ctrl As Control In TileFlowStackAbsender.Controls
                tile = CType(ctrl, TextImageTile)

                If tile.Tag = colabsendernr(v) Then
                    tile.Selected = True
                    Exit For
                End If
            Next
        Next

        'Anspruchsgruppenstack aktivieren
        For v = 1 To colanspruchsgruppenr.Count
            Dim tile As TextImageTile
            For Each ctrl As Control In TileFlowLayoutAnspruchsgruppe.Controls
                tile = CType(ctrl, TextImageTile)
                If tile.Tag = colanspruchsgruppenr(v) Then
                    tile.Selected = True
                    Exit For
                End If
            Next
        Next
        'Themengruppenstack aktivieren
        For v = 1 To colthemengruppenr.Count
            Dim tile As TextImageTile
            For Each ctrl As Control In TileFlowLayoutThemengruppe.Controls
                tile = CType(ctrl, TextImageTile)
                If tile.Tag = colthemengruppenr(v) Then
                    tile.Selected = True
                    Exit For
                End If
            Next
        Next


    End Sub
    ''' <summary>
    ''' Shared click handler for the generated tiles: it flips Selected and rebuilds the view. An
    ''' exception from the cast or from Update_view is caught and ignored, so a click can leave the
    ''' grid as it was.
    ''' </summary>
    Private Sub TileNewClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim sdr As New TextImageTile
        Try
            sdr = CType(sender, TextImageTile)
            If sdr.Selected = True Then
                sdr.Selected = False
            Else
                sdr.Selected = True
            End If
            Update_view()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds one DataView row filter from the three tile rows and the status controls, then
    ''' refills tbltemp with the matching rows of tblkb. format_grid binds the result.
    ''' </summary>
    Public Sub Update_view()
        Dim sabsender As String
        Dim sanspruchsgruppe As String
        Dim sthemengruppe As String
        Dim sgueltigkeit As String
        Dim saktivreaktiv As String = ""

        C1Truedbgrid1.DataSource = Nothing

        ' Selected sender tiles are joined with " or ", e.g. Tags 3 and 5 give "absendernr=3 or
        ' absendernr=5", which is then wrapped in parentheses.
        For Each ctrl As Control In TileFlowStackAbsender.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sabsender <> "" Then
                    sabsender &= " or "
                End If
                sabsender &= "absendernr=" & ctrl.Tag.ToString
            End If
        Next


        ' With no sender tile selected, this group becomes "()". If the combined expression then
        ' cannot be parsed, the outer Try swallows the error and format_grid is skipped, so the
        ' grid stays unbound from the start of this method.
        sabsender = "(" & sabsender & ")"

        For Each ctrl As Control In TileFlowLayoutAnspruchsgruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sanspruchsgruppe <> "" Then
                    sanspruchsgruppe &= " or "
                End If
                sanspruchsgruppe &= "anspruchgruppenr=" & ctrl.Tag.ToString
            End If
        Next
        sanspruchsgruppe = "(" & sanspruchsgruppe & ")"

        For Each ctrl As Control In TileFlowLayoutThemengruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sthemengruppe <> "" Then
                    sthemengruppe &= " or "
                End If
                sthemengruppe &= "Themengruppenr=" & ctrl.Tag.ToString
            End If
        Next
        ' The checkbox and status conditions are appended to the Themengruppe part, so all
        ' conditions end up joined by "and".
        sthemengruppe = "(" & sthemengruppe & ")"
        sgueltigkeit = ""

        Dim saktiv As String = ""
        Dim sgueltig As String = ""

        If cbboxNurAktive.Checked Then

            saktiv = " aktiv=1 "
        End If

        If cbboxNurGueltige.Checked Then

            ' Compares against today's short date string. A row whose gueltig_bis equals
            ' 1900-01-01 passes the end-date test whatever today's date is.
            sgueltig = "gueltig_ab <='" & Now.ToShortDateString & "' and (gueltig_bis >= '" & Now.ToShortDateString & "' or gueltig_bis='1900-01-01')"
        End If


        ' Only one of the two status tiles selected narrows the rows: NurAktiv alone keeps
        ' Aktiv_Reaktiv=1 and Reaktive alone keeps 0. Both selected, or neither, adds no
        ' condition.
        If TileNurAktiv.Selected = True And TileReaktiveBotschaften.Selected = False Then
            saktivreaktiv = "Aktiv_Reaktiv=1"
        End If

        If TileNurAktiv.Selected = False And TileReaktiveBotschaften.Selected = True Then
            saktivreaktiv = "Aktiv_Reaktiv=0"
        End If

        If saktiv <> "" Then
            sthemengruppe &= " and (" & saktiv & ")"
        End If

        If sgueltig <> "" Then
            sthemengruppe &= " and (" & sgueltig & ")"
        End If
        If saktivreaktiv <> "" Then
            sthemengruppe &= " and (" & saktivreaktiv & ")"
        End If

        Try
            If Show_Absender = True Then
                Dim dv1 As New DataView(tblkb, sabsender & " and " & sanspruchsgruppe & " and " & sthemengruppe, "", DataViewRowState.CurrentRows)

                'Alle Rows löschen
                tbltemp.Rows.Clear()
                tbltemp1.Rows.Clear()

                ' Clone copies the schema without rows, and ImportRow then copies each matching
                ' row into the new table. tbltemp is therefore a separate table, not a live view
                ' of tblkb.
                tbltemp = dv1.Table.Clone()
                For Each row As DataRowView In dv1
                    tbltemp.ImportRow(row.Row)
                Next row
            Else
                Dim dv1 As New DataView(tblkb, sabsender & " and " & sanspruchsgruppe & " and " & sthemengruppe, "", DataViewRowState.CurrentRows)

                Try
                    'Alle Rows löschen
                    tbltemp.Rows.Clear()

                    tbltemp = dv1.Table.Clone()
                    ' Dropping the sender columns before importing means ImportRow copies only the
                    ' remaining columns. Rows that differed only by sender then become identical.
                    tbltemp.Columns.Remove("Absendernr")
                    tbltemp.Columns.Remove("Absender")
                    For Each row In dv1
                        tbltemp.ImportRow(row.Row)
                    Next

                    'Wenn mehrere Absender (Applications) eine Rolle anwählen, sind zwei einträge vorhanden (je Absender einer), die jetzt entfernt werden.
                    tbltemp = tbltemp.DefaultView.ToTable(True)

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            ' Binding and layout are done in format_grid, which also applies the text search to
            ' the freshly filled tbltemp.
            format_grid()
        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Escapes text for use inside a quoted LIKE pattern in a DataView filter. Quotes are doubled,
    ''' and the wildcard and bracket characters are wrapped in brackets so they match literally. For
    ''' example, "O'Neil 50%" becomes "O''Neil 50[%]".
    ''' </summary>
    Private Function Escape_Like(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In value
            Select Case ch
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Applies the search box to tbltemp, binds it to the grid, groups it and sizes the columns.
    ''' The search narrows tbltemp in place, so clearing the search needs Update_view to rebuild
    ''' tbltemp from tblkb; that is why the search handlers call Update_view and not this method.
    ''' </summary>
    Public Sub format_grid()
        Try
            C1Truedbgrid1.DataSource = Nothing
            If txtsuche.Text <> "" Then
                Try
                    ' Matches the search text anywhere in Artikel. A bad filter shows its message,
                    ' and binding goes on with the rows gathered so far.
                    Dim dv1 As New DataView(tbltemp, "Artikel like '%" & Escape_Like(txtsuche.Text) & "%'", "", DataViewRowState.CurrentRows)
                    tbltemp1 = dv1.Table.Clone()
                    tbltemp1.Rows.Clear()
                    For Each row As DataRowView In dv1
                        tbltemp1.ImportRow(row.Row)
                    Next row
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            C1Truedbgrid1.FetchRowStyles = True
            If txtsuche.Text <> "" Then
                ' Replaces the contents of tbltemp with the matches. Running it again with the
                ' same text (e.g. on resize) gives the same rows, because they all already match.
                tbltemp.Rows.Clear()
                For Each r In tbltemp1.Rows
                    tbltemp.ImportRow(r)
                Next
                C1Truedbgrid1.DataSource = tbltemp
                C1Truedbgrid1.DataMember = tbltemp.TableName
            Else
                C1Truedbgrid1.DataSource = tbltemp
                C1Truedbgrid1.DataMember = tbltemp.TableName
            End If

            C1Truedbgrid1.ColumnHeaders = True
            ' The grid's column collections exist only after binding, so this layout code must
            ' follow the DataSource assignment. A missing column name throws, and the outer Catch
            ' ends the layout there.
            C1Truedbgrid1.Columns("Aktiv_Reaktiv").Caption = "A/Re"
            C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv_Reaktiv").Width = 60

            If Show_Absender = True Then
                ' Hides columns by position, which depends on the column order returned by
                ' SelectAll. The else branch hides fewer columns by position because two sender
                ' columns were removed from tbltemp.
                C1Truedbgrid1.Splits(0).DisplayColumns(0).Visible = False
                C1Truedbgrid1.Splits(0).DisplayColumns(2).Visible = False
                C1Truedbgrid1.Splits(0).DisplayColumns(4).Visible = False
                C1Truedbgrid1.Splits(0).DisplayColumns(6).Visible = False
                ' Grouping is nested in the order the columns are added: sender, then
                ' Anspruchsgruppe, then Themengruppe. ExpandGroupRow(-1, True) opens all groups.
                C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Absender"))
                C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Anspruchsgruppe"))
                C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Themengruppe"))
                C1Truedbgrid1.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy
                C1Truedbgrid1.ExpandGroupRow(-1, True)

                ' Artikel takes the remaining width. For example, a 900-pixel grid gives 900 -
                ' (100 + 60) = 740.
                C1Truedbgrid1.Splits(0).DisplayColumns("Artikel").Width = Me.C1Truedbgrid1.Width - (100 + C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv_Reaktiv").Width)
                C1Truedbgrid1.Splits(0).DisplayColumns("Artikel").FetchStyle = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Absender").FetchStyle = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Anspruchsgruppe").FetchStyle = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Themengruppe").FetchStyle = True
            Else
                C1Truedbgrid1.Splits(0).DisplayColumns(0).Visible = False
                C1Truedbgrid1.Splits(0).DisplayColumns(2).Visible = False
                C1Truedbgrid1.Splits(0).DisplayColumns("Artikelnr").Visible = False

                C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Anspruchsgruppe"))
                C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Themengruppe"))
                C1Truedbgrid1.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy
                C1Truedbgrid1.ExpandGroupRow(-1, True)

                C1Truedbgrid1.Splits(0).DisplayColumns("Artikel").Width = Me.C1Truedbgrid1.Width - (100 + C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv_Reaktiv").Width)
                C1Truedbgrid1.Splits(0).DisplayColumns("Artikel").FetchStyle = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Anspruchsgruppe").FetchStyle = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Themengruppe").FetchStyle = True
            End If

            C1Truedbgrid1.Splits(0).DisplayColumns("Bezeichnung").Visible = False
            C1Truedbgrid1.Splits(0).DisplayColumns("Beschreibung").Visible = False
            C1Truedbgrid1.Splits(0).DisplayColumns("Suchbegriffe").Visible = False
            C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_Ab").Visible = False
            C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_Bis").Visible = False
            C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv").Visible = False

            ' When validity is shown, the three date and status columns return, and Artikel also
            ' gives up their widths so that the row still fits the grid.
            If cbboxShowGueltigkeit.Checked = True Then
                C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_Ab").Visible = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_Bis").Visible = True
                C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv").Visible = True
                For i = 0 To C1Truedbgrid1.Splits(0).Rows.Count - 1
                    C1Truedbgrid1.Splits(0).Rows(i).AutoSize()
                Next
                C1Truedbgrid1.Splits(0).DisplayColumns("Artikel").Width = Me.C1Truedbgrid1.Width - 100 - _
                                C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_ab").Width - _
                                C1Truedbgrid1.Splits(0).DisplayColumns("Gueltig_bis").Width - _
                                C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv").Width - _
                                C1Truedbgrid1.Splits(0).DisplayColumns("Aktiv_Reaktiv").Width
            End If
            ' Autosizes every row so that multi-line text in Artikel is shown in full.
            For i = 0 To C1Truedbgrid1.Splits(0).Rows.Count - 1
                C1Truedbgrid1.Splits(0).Rows(i).AutoSize()
            Next
        Catch ex As Exception

        Finally
            Me.C1Truedbgrid1.ResumeLayout(True)
        End Try


    End Sub
    ''' <summary>
    ''' After the user filters inside the grid, its background takes the sender header font colour
    ''' from the layout.
    ''' </summary>
    Private Sub C1Truedbgrid1_AfterFilter(sender As Object, e As C1.Win.C1TrueDBGrid.FilterEventArgs) Handles C1Truedbgrid1.AfterFilter
        Me.C1Truedbgrid1.BackColor = layout.TileAbsender_Header_FontColor
    End Sub
    ''' <summary>
    ''' Moves the grid's cell tip to the form's ToolTip and blanks the grid's own tip, so only one
    ''' tooltip shows.
    ''' </summary>
    Private Sub C1Truedbgrid1_FetchCellTips(sender As Object, e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles C1Truedbgrid1.FetchCellTips
        ToolTip1.SetToolTip(sender, e.CellTip)
        e.CellTip = ""
    End Sub
    Private Sub C1TrueDBGrid1_FetchGroupCellStyle(ByVal sender As Object, _
       ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) _
       Handles C1Truedbgrid1.FetchGroupCellStyle
        'set formatting for the group headers
        Dim fnt As Font = e.CellStyle.Font
        ' Keeps the existing font family and size and only adds bold.
        e.CellStyle.Font = New Font(fnt, FontStyle.Bold)
        e.CellStyle.ForeColor = Color.Blue

    End Sub
    ''' <summary>
    ''' Shared paint handler for three panels. Each is filled with a diagonal gradient between the
    ''' two layout background colours, sized to the sending panel. The brush is disposed after each
    ''' paint.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint, Panel3.Paint, PanelBotschaft.Paint
        Dim ctrl As Control
        ctrl = CType(sender, Control)
        Dim rect As Rectangle = New Rectangle(0, 0, ctrl.Width, ctrl.Height)

        Dim myBrush As Brush = New LinearGradientBrush(rect, layout.Background_From, layout.Background_to, LinearGradientMode.ForwardDiagonal)
        e.Graphics.FillRectangle(myBrush, rect)
        myBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Logs the current selection as a "Report" before checking whether there is anything to print.
    ''' The window state is saved and restored around the report call.
    ''' </summary>
    Private Sub TileReport_Click(sender As Object, e As System.EventArgs) Handles TileReport.Click

        Insert_Report_log("Report")
        Me.SuspendLayout()

        Dim fstate As FormWindowState = Me.WindowState

        Show_Report(False)
        Me.WindowState = fstate
        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Prints or designs (design = True) the report for the current rows. The data set holds a copy
    ''' of tbltemp, so the report does not touch the table bound to the grid.
    ''' </summary>
    Public Sub Show_Report(ByVal design As Boolean)

        Dim DT As DataTable
        Try
            ' An unbound grid gives Nothing here, and reading Rows then throws. The Catch turns
            ' that case into the same "make a selection first" message as an empty table.
            DT = C1Truedbgrid1.DataSource
            If DT.Rows.Count < 1 Then
                MsgBox("Bitte zuerst eine Auswahl treffen.", MsgBoxStyle.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Bitte zuerst eine Auswahl treffen.", MsgBoxStyle.Information)
            Exit Sub
        End Try

        If Show_Absender = True Then

            ' With senders shown, the report named by parameter 1 is used and is owned by the
            ' parent form. Otherwise parameter 2 is used, with this form as owner.
            Dim rpt As New _FRReporting._FRReporting
            rpt.ConnectionString = sConnectionString
            rpt.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr
            rpt.TempFilePath = clsapplication.sTmp_filepath

            Dim ds As New DataSet
            ds.Tables.Clear()
            ' Copy gives a table that belongs to no DataSet, which Tables.Add requires. Adding
            ' tbltemp itself would fail once it belonged to an earlier set.
            ds.Tables.Add(tbltemp.Copy)

            rpt.Print_Report_With_Data(kb.Get_Parameter(1), "", "", Me.ParentForm, ds, design, True)
        Else

            Dim rpt As New _FRReporting._FRReporting
            rpt.ConnectionString = sConnectionString
            rpt.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr
            rpt.TempFilePath = clsapplication.sTmp_filepath

            Dim ds1 As New DataSet
            ds1.Tables.Clear()
            ds1.Tables.Add(tbltemp.Copy)
            rpt.Print_Report_With_Data(kb.Get_Parameter(2), "", "", Me, ds1, design, True)
        End If


    End Sub

    ''' <summary>
    ''' Writes a log entry of the given type with the selected tile captions. For example:
    ''' "Absender: A / B", a line break, "Anspruchsgruppe: X", a line break, "Themengruppe: Y". A
    ''' row with nothing selected leaves only its label.
    ''' </summary>
    Public Sub Insert_Report_log(ByVal typ As String)
        Dim sabsender As String = ""
        Dim sanspruchsgruppe As String = ""
        Dim sthemengruppe As String = ""

        For Each ctrl As Control In TileFlowStackAbsender.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sabsender <> "" Then
                    sabsender &= " / "
                End If
                sabsender &= tile.Description
            End If
        Next

        sabsender = "Absender: " & sabsender & vbNewLine
        For Each ctrl As Control In TileFlowLayoutAnspruchsgruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sanspruchsgruppe <> "" Then
                    sanspruchsgruppe &= " / "
                End If
                sanspruchsgruppe &= tile.Description
            End If
        Next
        sanspruchsgruppe = "Anspruchsgruppe: " & sanspruchsgruppe & vbNewLine


        For Each ctrl As Control In TileFlowLayoutThemengruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            If tile.Selected = True Then
                If sthemengruppe <> "" Then
                    sthemengruppe &= " / "
                End If
                sthemengruppe &= tile.Description
            End If
        Next
        sthemengruppe = "Themengruppe: " & sthemengruppe
        kb.Insert_userlog(Get_Username, typ, sabsender & sanspruchsgruppe & sthemengruppe)
    End Sub
    ''' <summary>
    ''' Exports the grid as it is displayed to a randomly named .xlsx file in the temp folder and
    ''' opens it with Datei_Oeffnen. The export is logged before the emptiness check, like the
    ''' report.
    ''' </summary>
    Private Sub TileExcel_Click(sender As Object, e As System.EventArgs) Handles TileExcel.Click
        Insert_Report_log("Excel")
        Dim DT As DataTable
        Try
            DT = C1Truedbgrid1.DataSource
            If DT.Rows.Count < 1 Then
                MsgBox("Bitte zuerst eine Auswahl treffen.", MsgBoxStyle.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Bitte zuerst eine Auswahl treffen.", MsgBoxStyle.Information)
            Exit Sub
        End Try

        Dim path As String

        ' Grouping is turned off around the export so that the file gets flat rows. The same
        ' grouping as in format_grid is then rebuilt for each mode.
        C1Truedbgrid1.BeginInit()
        'Vorübergehend die Grouping-Spalen entfernen
        C1Truedbgrid1.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.Normal


        ' GetRandomFileName gives a new name on each export, so earlier exports are not
        ' overwritten.
        path = clsapplication.sTmp_filepath.Value & "\" & IO.Path.GetRandomFileName & ".xlsx"
        C1Truedbgrid1.ExportTo(path)
        If Show_Absender = True Then
            C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Absender"))
            C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Anspruchsgruppe"))
            C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Themengruppe"))
        Else
            C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Anspruchsgruppe"))
            C1Truedbgrid1.GroupedColumns.Add(C1Truedbgrid1.Columns("Themengruppe"))
        End If

        C1Truedbgrid1.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy
        C1Truedbgrid1.ExpandGroupRow(-1, True)
        C1Truedbgrid1.EndInit()
        Datei_Oeffnen(path)

    End Sub

    ''' <summary>
    ''' Opens the editor modally for the grid's current Artikelnr. tblkb is then reloaded, because
    ''' it is a snapshot and would not show the change otherwise.
    ''' </summary>
    Private Sub EintragBearbeitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EintragBearbeitenToolStripMenuItem.Click
        Dim frm As New frmKernbotschaft(CInt(C1Truedbgrid1.Columns("Artikelnr").Value), False)

        frm.ShowDialog()
        kbtblkb.cpMainConnectionProvider = conn
        tblkb = kbtblkb.SelectAll
        Update_view()

    End Sub

    ''' <summary>
    ''' Zero plus True opens the editor for a new entry. After it closes, the table is reloaded and
    ''' the filters are applied again.
    ''' </summary>
    Private Sub NeuerEintragToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NeuerEintragToolStripMenuItem.Click
        Dim frm As New frmKernbotschaft(0, True)
        frm.ShowDialog()
        kbtblkb.cpMainConnectionProvider = conn
        tblkb = kbtblkb.SelectAll
        Update_view()
    End Sub

    ''' <summary>
    ''' Shows the sender row and rebuilds the view, which brings back the sender columns and one row
    ''' per sender.
    ''' </summary>
    Private Sub AbsenderAnzeigenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AbsenderAnzeigenToolStripMenuItem.Click
        Show_Absender = True
        PlaceHolder.Visible = True
        tilePanelApps.Visible = True
        Update_view()
    End Sub

    ''' <summary>
    ''' Before hiding the sender row, every sender tile is selected. The sender part of the filter
    ''' then matches all senders, and no rows are lost to a selection the user can no longer see.
    ''' </summary>
    Private Sub AbsenderAusblendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AbsenderAusblendenToolStripMenuItem.Click
        Show_Absender = False
        PlaceHolder.Visible = False
        tilePanelApps.Visible = False

        For Each ctrl As Control In TileFlowStackAbsender.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            tile.Selected = True
        Next
        Update_view()
    End Sub

    Private Sub ReportBearbeitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReportBearbeitenToolStripMenuItem.Click
        Show_Report(True)
    End Sub

    ''' <summary>
    ''' All three checkboxes simply rebuild the view. format_grid reads cbboxShowGueltigkeit
    ''' directly when the columns are laid out.
    ''' </summary>
    Private Sub cbboxNurAktive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbboxNurAktive.CheckedChanged
        Update_view()
    End Sub
    Private Sub cbboxNurGueltige_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbboxNurGueltige.CheckedChanged
        Update_view()
    End Sub
    Private Sub cbboxShowGueltigkeit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbboxShowGueltigkeit.CheckedChanged
        Update_view()
    End Sub


    Private Sub btnSuche_Click(sender As System.Object, e As System.EventArgs) Handles btnSuche.Click
        Update_view()
    End Sub

    ''' <summary>
    ''' Searches Artikel across the whole of tblkb and ignores the tile and checkbox filters.
    ''' format_grid then applies the same search text again and binds the result.
    ''' </summary>
    Public Sub suchen()

        Dim dv1 As New DataView(tblkb, "artikel like '%" & Escape_Like(txtsuche.Text) & "%'", "", DataViewRowState.CurrentRows)

        'Alle Rows löschen
        tbltemp.Rows.Clear()
        tbltemp1.Rows.Clear()
        tbltemp = dv1.Table.Clone()

        For Each row As DataRowView In dv1
            tbltemp.ImportRow(row.Row)
        Next row

        C1Truedbgrid1.FetchRowStyles = True
        C1Truedbgrid1.DataSource = Nothing

        format_grid()

    End Sub


    ''' <summary>
    ''' Enter applies the search text. Escape clears it and rebuilds tbltemp from tblkb, so the rows
    ''' removed by the search come back.
    ''' </summary>
    Private Sub txtsuche_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtsuche.KeyDown
        If e.KeyCode = Keys.Enter Then
            Update_view()
        End If
        If e.KeyCode = Keys.Escape Then
            txtsuche.Text = ""
            Update_view()
        End If

    End Sub

    ''' <summary>
    ''' This handler and the two below block the context menu while PnlAdmin is hidden, so the menu
    ''' items are reachable only while that panel is visible.
    ''' </summary>
    Private Sub ctxMenuReport_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuReport.Opening
        If PnlAdmin.Visible = False Then
            e.Cancel = True
        End If

    End Sub

    Private Sub ctxMenuGruppenansicht_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuGruppenansicht.Opening
        If PnlAdmin.Visible = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub ctxMenuEinträge_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuEinträge.Opening
        If PnlAdmin.Visible = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Selects every group tile. Sender tiles are changed only while the sender row is shown, so
    ''' hidden sender tiles keep their current state.
    ''' </summary>
    Private Sub TextImageTile1_Click(sender As System.Object, e As System.EventArgs) Handles TextImageTile1.Click
        If Show_Absender = True Then
            For Each ctrl As Control In TileFlowStackAbsender.Controls
                Dim tile As TextImageTile = CType(ctrl, TextImageTile)
                tile.Selected = True
            Next
        End If
        For Each ctrl As Control In TileFlowLayoutAnspruchsgruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            tile.Selected = True
        Next

        For Each ctrl As Control In TileFlowLayoutThemengruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            tile.Selected = True
        Next
        Update_view()
    End Sub

    ''' <summary>
    ''' Clears every group tile. The group filters then become "()", and the view is rebuilt from
    ''' that.
    ''' </summary>
    Private Sub TextImageTile2_Click(sender As System.Object, e As System.EventArgs) Handles TextImageTile2.Click
        If Show_Absender = True Then
            For Each ctrl As Control In TileFlowStackAbsender.Controls
                Dim tile As TextImageTile = CType(ctrl, TextImageTile)
                tile.Selected = False
            Next
        End If
        For Each ctrl As Control In TileFlowLayoutAnspruchsgruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            tile.Selected = False
        Next

        For Each ctrl As Control In TileFlowLayoutThemengruppe.Controls
            Dim tile As TextImageTile = CType(ctrl, TextImageTile)
            tile.Selected = False
        Next
        Update_view()
    End Sub

    ''' <summary>
    ''' Toggle for the active-only status filter; Update_view turns the combination of both status
    ''' tiles into the Aktiv_Reaktiv condition.
    ''' </summary>
    Private Sub TileNurAktiv_Click(sender As System.Object, e As System.EventArgs) Handles TileNurAktiv.Click
        If TileNurAktiv.Selected = True Then
            TileNurAktiv.Selected = False
        Else
            TileNurAktiv.Selected = True
        End If
        Update_view()
    End Sub

    Private Sub TileReaktiveBotschaften_Click(sender As System.Object, e As System.EventArgs) Handles TileReaktiveBotschaften.Click
        If TileReaktiveBotschaften.Selected = True Then
            TileReaktiveBotschaften.Selected = False
        Else
            TileReaktiveBotschaften.Selected = True
        End If
        Update_view()
    End Sub

    ''' <summary>
    ''' Opens the parameter dialog modally. Nothing is reloaded afterwards, so changed parameters
    ''' are not applied to this open form.
    ''' </summary>
    Private Sub AllgemeineEinstellungenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AllgemeineEinstellungenToolStripMenuItem.Click
        Dim frm_para As New frm_KBParam
        frm_para.ShowDialog()
    End Sub

    Private Sub btnDelSuche_Click(sender As System.Object, e As System.EventArgs) Handles btnDelSuche.Click
        txtsuche.Text = ""
        Update_view()

    End Sub

    ''' <summary>
    ''' Keeps the clear-search button visible exactly when the search button is.
    ''' </summary>
    Private Sub btnSuche_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles btnSuche.VisibleChanged
        btnDelSuche.Visible = btnSuche.Visible
    End Sub

End Class
