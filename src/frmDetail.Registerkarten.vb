' Runs the detail form for one topic, held in Aktuelles_Thema, and its tabs: development entries,
' communication, journal and open items (Pendenzen). On load it passes connection and employee
' settings to the embedded document controls, fills the category and relevance lists, and loads
' the topic's data. Switching tabs first calls check_text_changes, then refreshes only the chosen
' tab. Development documents travel from the database into a random temp RTF file and then into an
' editor or viewer. The "all entries" view merges them into rtbDoc, which feeds Save As and
' printing. State shared across handlers includes rtffilename, Entwicklungstext_Changed,
' checkPrint, Statusdata and Save_Status.
Imports System.Windows
Imports System.Windows.Forms.RichTextBox
Imports C1.Win.C1TrueDBGrid
Imports System.Drawing.Font
Imports _FRReporting
Partial Public Class frmDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: Kategoriedaten must be loaded before the checklist loop reads its rows,
    ''' and Get_Data runs only after every list is bound.
    ''' </summary>
    Private Sub frmDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load



        Call AddChanges(Me)
        PnlSHUEditor.Dock = DockStyle.Fill

        ' ThemaPerson1 gets connection, employee number, temp path and the current topic once, at
        ' load time, with its toolbar shown.
        ThemaPerson1.ConnectionString = Globals.sConnectionString
        ThemaPerson1.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
        ThemaPerson1.TempFilePath = clsapplication.sTmp_filepath.Value
        ThemaPerson1.ThemaNr = Aktuelles_Thema
        ThemaPerson1.Show_Toolbar = True
        ' The documents of the development entry shown (set per entry in TreeView2_AfterSelect).
        Entwicklungsdokumente.ConnectionString = Globals.sConnectionString
        Entwicklungsdokumente.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
        Entwicklungsdokumente.TempFilePath = clsapplication.sTmp_filepath.Value


        'Datenfeld mit Kategoriedaten füllen
        Kategorie.cpMainConnectionProvider = conn
        ' One table feeds both the category combo box (value Kategorienr, text Bezeichnung) and
        ' the secondary-category checklist below.
        Kategoriedaten = Stammdaten.Get_Stammdaten("Kategorie", "Bezeichnung")
        cbboxKategorie.DataSource = Kategoriedaten
        cbboxKategorie.DisplayMember = "Bezeichnung"
        cbboxKategorie.ValueMember = "Kategorienr"

        ' Both relevance lists are fetched with an empty second argument; each combo box binds
        ' Keyvalue as its value and Bezeichnung as its text.
        issuerelevanztkb = Stammdaten.Get_Stammdaten("IssueRelevanzQUAVAREL", "")
        issuerelevanztkbveraenderung = Stammdaten.Get_Stammdaten("IssueRelevanzQUAVARELVeraenderung", "")
        cbboxRelevanzQUAVAREL.DataSource = issuerelevanztkb
        cbboxRelevanzQUAVAREL.ValueMember = "Keyvalue"
        cbboxRelevanzQUAVAREL.DisplayMember = "Bezeichnung"

        cbboxissueveraenderung.DataSource = issuerelevanztkbveraenderung
        cbboxissueveraenderung.ValueMember = "Keyvalue"
        cbboxissueveraenderung.DisplayMember = "Bezeichnung"


        'Nebenkategiorien

        Nebenkategoriedaten = Kategorien.get_Nebenkategorien(Aktuelles_Thema)

        Dim check As Boolean = False

        'Checklistbox befüllen
        For Each row As DataRow In Kategoriedaten.Rows
            'überprüfen ob Nebenkategorie aktiv ist, um diese auszuwählen
            check = False
            ' Categories are matched to the topic's secondary categories by Bezeichnung text, not
            ' by number. Example: categories A, B, C with secondary category B give items A
            ' unchecked, B checked, C unchecked. Checklist items hold only the name.
            For Each row2 In Nebenkategoriedaten.Rows
                If row2("Bezeichnung") = row("Bezeichnung") Then
                    check = True
                    Exit For
                End If
            Next
            If check Then
                clbNebenkategorien.Items.Add(row("bezeichnung"), True)
            Else
                clbNebenkategorien.Items.Add(row("Bezeichnung"), False)
            End If
        Next

        'Methode zum laden der Daten aufrufen
        Get_Data(Aktuelles_Thema)

        'Treeview Entwicklung befüllen
        TreeEntwicklung.Nodes.Clear()
        ' The tree is cleared and filled with nine nodes titled Eintrag1 to Eintrag9. These nodes
        ' carry no Tag.
        For i As Integer = 1 To 9

            TreeEntwicklung.Nodes.Add("Eintrag" + i.ToString)
        Next i

    End Sub

#Region "Entwicklung"

    ''' <summary>
    ''' check_text_changes runs before the switch so pending edits are handled first. Dispatch goes
    ''' by the tab's caption text, so renaming a tab's Text stops its refresh. "Allgemein" and
    ''' "History" trigger nothing here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        check_text_changes()
        Select Case TabControl1.SelectedTab.Text
            Case "Allgemein"

            Case "Entwicklung"
                Refresh_Entwicklung()
            Case "Kommunikation"
                Refresh_Kommunikation()
            Case "History"

            Case "Journal"
                Refresh_Journal()
            Case "Pendenzen"
                Refresh_Pendenzen()
        End Select
    End Sub

    ''' <summary>
    ''' The tree is handed to ThemaEntwicklung.Get_Eintraege, then the node tagged with
    ''' Aktuelle_ThemaEntwicklung is reselected, or else the first node. On an empty tree Nodes(0)
    ''' throws and is swallowed, leaving nothing selected. Setting SelectedNode raises AfterSelect,
    ''' which loads that entry's document.
    ''' </summary>
    Public Sub Refresh_Entwicklung()

        ThemaEntwicklung.Get_Eintraege(TreeEntwicklung, Aktuelles_Thema)
        ' The loop does not exit on a match, so if several nodes share the tag, the last one stays
        ' selected.
        For Each node As TreeNode In TreeEntwicklung.Nodes
            If node.Tag = Aktuelle_ThemaEntwicklung Then
                TreeEntwicklung.SelectedNode = node
            End If
        Next
        Try
            If TreeEntwicklung.SelectedNode Is Nothing Then
                TreeEntwicklung.SelectedNode = TreeEntwicklung.Nodes(0)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string when cancelled, so cancelling and blank input both add
    ''' nothing. Otherwise the new entry becomes current and the empty.rtf template is saved as its
    ''' document right after Add_New. The refresh then selects and opens it.
    ''' </summary>
    Private Sub tsbtnAddEintrag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAddEintrag.Click
        check_text_changes()
        Dim bez As String = ""
        bez = InputBox("Bitte geben Sie eine Bezeichnung für den Eintrag ein:", "Entwicklungseintrag")

        If Not bez = "" Then
            Aktuelle_ThemaEntwicklung = ThemaEntwicklung.Add_New(Aktuelles_Thema, bez)
            ThemaEntwicklung.Save_Dokument(Application.StartupPath & "\vorlagen\empty.rtf")
        End If
        Refresh_Entwicklung()
    End Sub

    ''' <summary>
    ''' check_text_changes runs before the editor is refilled, so edits to the previously selected
    ''' entry are dealt with first. The editor panel is shown and the overview and merged panels are
    ''' hidden.
    ''' </summary>
    Private Sub TreeView2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeEntwicklung.AfterSelect

        check_text_changes()

        'Panels und Textfelder konfigurieren
        pnlUebersicht.Visible = False
        PnlAll.Visible = False
        PnlSHUEditor.Dock = DockStyle.Fill
        ShuEditorEntwicklung.Visible = True
        PnlSHUEditor.Visible = True

        'Themaentwicklung aktualisieren
        ThemaEntwicklung.Get_ThemaEntwicklung(TreeEntwicklung.SelectedNode.Tag)
        ' Each selection gets a fresh, randomly named RTF file in the temp folder; the editor is
        ' given that path rather than the text.
        rtffilename = clsapplication.sTmp_filepath.ToString & "\RTF_" & System.IO.Path.GetRandomFileName() & ".rtf"

        'Hole Dokument aus DB
        ThemaEntwicklung.Get_Dokument(rtffilename)

        'Editor füllen
        ShuEditorEntwicklung.Document = rtffilename
        ' The changed flag is cleared only after the document is set, so loading is not counted as
        ' an edit even if the editor raises RTFText_Changed meanwhile.
        ShuEditorEntwicklung.set_Dokument()

        'Zuweisung neu laden
        Entwicklungstext_Changed = False
        ' The document list follows the selected entry: its ThemaNr becomes the entry number and
        ' Doktype is 3.
        Entwicklungsdokumente.ThemaNr = ThemaEntwicklung.iThemaEntwicklungNr
        Entwicklungsdokumente.Doktype = 3
    End Sub

    ''' <summary>
    ''' The flag marks unsaved editor changes; it is cleared again after each load and each save.
    ''' </summary>
    Private Sub ShuEditorEntwicklung_RTFText_Changed() Handles ShuEditorEntwicklung.RTFText_Changed
        Entwicklungstext_Changed = True
    End Sub

    ''' <summary>
    ''' The editor's Document path goes into sRTFText before Save_Dokument writes the file. The
    ''' plain text is then stored separately as free text with type 1 for the current topic, and
    ''' only then is the changed flag cleared.
    ''' </summary>
    Private Sub ShuEditorEntwicklung_SaveExtended_Clicked(ByVal filename As String, ByVal rtftext As String) Handles ShuEditorEntwicklung.SaveExtended_Clicked
        ThemaEntwicklung.sRTFText = ShuEditorEntwicklung.Document
        ThemaEntwicklung.Save_Dokument(filename)
        ThemaEntwicklung.Save_freitext(ThemaEntwicklung.iThemaEntwicklungNr.Value, rtftext, 1, Aktuelles_Thema)
        Entwicklungstext_Changed = False
    End Sub

    ''' <summary>
    ''' Shows every entry (Get_Eintraege mode 1) as a stack of read-only viewers, each with a Label
    ''' as spacer. Each document is fetched into a temp file, loaded into its box, and the file is
    ''' deleted. Each box is named with its entry number so rb_dblClick can find the matching tree
    ''' node.
    ''' </summary>
    Private Sub ÜbersichtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜbersichtToolStripMenuItem.Click
        Dim dt As New DataTable
        dt = ThemaEntwicklung.Get_Eintraege(Aktuelles_Thema, 1)
        pnlUebersicht.Visible = True
        pnlUebersicht.Dock = DockStyle.Fill
        PnlAll.Visible = False
        ShuEditorEntwicklung.Visible = False
        PnlSHUEditor.Visible = False
        pnlUebersicht.Dock = DockStyle.Fill
        pnlUebersicht.Controls.Clear()
        ' ol holds the last entry number handled, so only adjacent repeated rows are skipped.
        ' Example: rows 5, 5, 7 load entries 5 and 7 once each, but rows 5, 7, 5 load entry 5
        ' twice.
        Dim ol = 0
        For Each r As DataRow In dt.Rows
            If ol <> r("themaentwicklungnr") Then
                rtffilename = clsapplication.sTmp_filepath.ToString & "\RTF_" & System.IO.Path.GetRandomFileName() & ".rtf"
                'Hole Dokument aus DB
                ThemaEntwicklung.Get_ThemaEntwicklung(r(0))
                ThemaEntwicklung.Get_Dokument(rtffilename)
                Dim textbox As New ExtendedRichTextBox.RichTextBoxPrintCtrl
                textbox.LoadFile(rtffilename)
                textbox.Height = 120
                textbox.Dock = DockStyle.Top
                textbox.Name = r(0)
                pnlUebersicht.Controls.Add(textbox)
                AddHandler textbox.DoubleClick, AddressOf rb_dblClick
                Dim labl As New Label
                labl.Dock = DockStyle.Top
                pnlUebersicht.Controls.Add(labl)
                System.IO.File.Delete(rtffilename)
                ol = r("themaentwicklungnr")
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sender's Name holds its entry number and is compared with each node's Tag. Selecting the
    ''' node raises AfterSelect, which reopens the editor for that entry.
    ''' </summary>
    Private Sub rb_dblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlUebersicht.Visible = False
        'LANDADOR editor mit dem doppelgeklickten Texr + den Rest laden
        For Each node As TreeNode In TreeEntwicklung.Nodes
            If node.Tag = sender.name Then
                TreeEntwicklung.SelectedNode = node
            End If
        Next


    End Sub
    ''' <summary>
    ''' Builds one document from all entries (Get_Eintraege mode 2). It starts from the empty.rtf
    ''' template and appends each entry's RTF followed by the delimiter RTF using SautinSoft's
    ''' MergeRtfString. Example: entries A and B give template, A, delimiter, B, delimiter.
    ''' </summary>
    Private Sub AllesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllesToolStripMenuItem.Click
        pnlUebersicht.Visible = False
        ShuEditorEntwicklung.Visible = False
        PnlSHUEditor.Visible = False
        PnlAll.Visible = True


        PnlAll.Dock = DockStyle.Fill
        PnlAll.Dock = DockStyle.Fill
        Dim dt As New DataTable
        dt = ThemaEntwicklung.Get_Eintraege(Aktuelles_Thema, 2)

        Dim insertdoc As String
        Dim sectiontitle As String
        Dim Rh As New SautinSoft.HtmlToRtf

        insertdoc = ""
        sectiontitle = ""
        Dim Newtext As String = ""
        Dim Overalltext As String = ""

        Overalltext = ReadFromFile(Application.StartupPath & "\vorlagen\empty.rtf")
        Dim delimitertext = ReadFromFile(Application.StartupPath & "\vorlagen\delimitter.rtf")

        Dim ol = 0
        For Each r As DataRow In dt.Rows
            ' Same adjacent-duplicate skip as the overview; each temp file is deleted once its
            ' text has been merged.
            If ol <> r("themaentwicklungnr") Then
                rtffilename = clsapplication.sTmp_filepath.ToString & "\RTF_" & System.IO.Path.GetRandomFileName() & ".rtf"
                'Hole Dokument aus DB
                ThemaEntwicklung.Get_ThemaEntwicklung(r(0))
                ThemaEntwicklung.Get_Dokument(rtffilename)

                Newtext = ReadFromFile(rtffilename)
                Overalltext = Rh.MergeRtfString(Overalltext, Newtext)
                Overalltext = Rh.MergeRtfString(Overalltext, delimitertext)
                System.IO.File.Delete(rtffilename)
                ol = r("themaentwicklungnr")

            End If
        Next
        ' rtbDoc is the source for Save As, page setup, preview and printing.
        rtbDoc.Rtf = Overalltext

    End Sub


    ''' <summary>
    ''' The extension is compared in upper case, so "notes.Rtf" saves formatted RTF. Any other
    ''' extension, .htm included, gets only rtbDoc.Text as plain text. In both cases Modified is
    ''' reset afterwards.
    ''' </summary>
    Private Sub tsBtnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnSaveAs.Click
        SaveFileDialog1.Title = "RTE - Save File"
        SaveFileDialog1.DefaultExt = "rtf"
        SaveFileDialog1.Filter = "Rich Text Dateien|*.rtf|Text Dateien|*.txt|HTML Dateien|*.htm|Alle Dateien|*.*"
        SaveFileDialog1.FilterIndex = 1
        ' Nothing is written when the dialog is cancelled or no file name was chosen.
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK OrElse SaveFileDialog1.FileName = "" Then
            Return
        End If
        Dim p As String
        Dim fileWriter As System.IO.StreamWriter = Nothing

        p = System.IO.Path.GetExtension(SaveFileDialog1.FileName)
        p = p.ToUpper
        Select Case p
            Case ".RTF"
                rtbDoc.SaveFile(SaveFileDialog1.FileName, RichTextBoxStreamType.RichText)
            Case Else                                               'Auch default
                fileWriter = New System.IO.StreamWriter(SaveFileDialog1.FileName)
                fileWriter.Write(rtbDoc.Text)
                fileWriter.Close()
                fileWriter = Nothing
                rtbDoc.SelectionStart = 0
                rtbDoc.SelectionLength = 0
        End Select
        rtbDoc.Modified = False
    End Sub

    ''' <summary>
    ''' Page setup, preview and print all use the same PrintDocument1, so settings chosen here apply
    ''' to the other two.
    ''' </summary>
    Private Sub tsbtnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPageSetup.Click
        PageSetupDialog1.Document = PrintDocument1
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub tsbtnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtbPreview.Click
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub tsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnprint.Click
        PrintDialog1.Document = PrintDocument1
        If (PrintDialog1.ShowDialog() = DialogResult.OK) Then
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' checkPrint is the character offset where the next page starts; it is reset at every
    ''' BeginPrint, so each preview or print starts at the beginning.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        checkPrint = 0
    End Sub

    ''' <summary>
    ''' Print gets the start offset and the text length, and its return value becomes the next
    ''' start. Example: with 5000 characters, a first page returning 2100 requests another page, and
    ''' printing stops once the return reaches 5000.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        checkPrint = rtbDoc.Print(checkPrint, rtbDoc.TextLength, e)

        ' Neue Seiten einfügen, solange noch Text übrigbleibt
        If (checkPrint < rtbDoc.TextLength) Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

#End Region

#Region "Kommunikation"

    ''' <summary>
    ''' With 0, the first node is selected and the tab's controls are enabled only if any nodes
    ''' exist. With a number, the controls are enabled without checking, and the node tagged with
    ''' that number is selected; if none matches, the selection is left as it is.
    ''' </summary>
    Public Sub Refresh_Kommunikation(Optional ByVal kommunikationnr As Integer = 0)
        Kommunikation.Get_Eintraege(TreeKommunikation, Aktuelles_Thema)
        If kommunikationnr = 0 Then
            If TreeKommunikation.Nodes.Count > 0 Then
                TreeKommunikation.SelectedNode = TreeKommunikation.Nodes(0)
                TabControlKommunikation.Enabled = True
                tsbtnKommunikationDelete.Enabled = True
                UmbenennenToolStripMenuItem1.Enabled = True
                EintragLöschenToolStripMenuItem1.Enabled = True
            Else
                TabControlKommunikation.Enabled = False
                tsbtnKommunikationDelete.Enabled = False
                UmbenennenToolStripMenuItem1.Enabled = False
                EintragLöschenToolStripMenuItem1.Enabled = False
            End If
        Else
            TabControlKommunikation.Enabled = True
            tsbtnKommunikationDelete.Enabled = True
            UmbenennenToolStripMenuItem1.Enabled = True
            EintragLöschenToolStripMenuItem1.Enabled = True

            'Go to the current node
            For Each node2 As TreeNode In TreeKommunikation.Nodes
                If node2.Tag = kommunikationnr Then
                    TreeKommunikation.SelectedNode = node2
                End If
            Next
        End If
    End Sub

#End Region

#Region "Journal"
    ''' <summary>
    ''' DataSource is cleared before rebinding, so the grid drops the old table first. The column
    ''' captions are then refreshed under the "Journal" key.
    ''' </summary>
    Private Sub Refresh_Journal()
        Dim dt As New DataTable
        dt = thema.Get_Journal()

        C1Journal.DataSource = Nothing
        C1Journal.DataSource = dt
        C1Journal.DataMember = dt.TableName
        SpaltenTitel.Spaltentitel_aktualisieren(C1Journal, "Journal", dt, True)
    End Sub
#End Region

#Region "Pendenzen"

    ''' <summary>
    ''' Setting SelectedIndex to 1 picks the first active status after "Alle" and already raises the
    ''' change handler, which calls Refresh_Uebersicht. If there is no active status, the index
    ''' throws, the exception is swallowed and no reload happens.
    ''' </summary>
    Public Sub Refresh_Pendenzen()
        Try
            Get_Load_Status()
            StatusToolStripComboBox.SelectedIndex = 1
            Refresh_Uebersicht()
        Catch
        End Try

    End Sub

    Private Sub StatusToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusToolStripComboBox.SelectedIndexChanged
        Refresh_Uebersicht()
    End Sub

    ''' <summary>
    ''' "Alle" at index 0 has no row in Statusdata, so Refresh_Uebersicht maps it to -1.
    ''' </summary>
    Private Sub Get_Load_Status()
        Try
            StatusToolStripComboBox.Items.Clear()
            StatusToolStripComboBox.Items.Add("Alle")

            StatusTable.cpMainConnectionProvider = conn
            Statusdata = StatusTable.SelectAll()

            For Each row As DataRow In Statusdata.Rows
                If row("Aktiv") = True Then
                    StatusToolStripComboBox.Items.Add(row("Bezeichnung"))
                End If
            Next

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The selected text is looked up in Statusdata to get Pendenzstatusnr, with -1 for "Alle" or
    ''' no match. Example: "Offen" with number 1 calls Get_Pendenzuebersicht(0, 1, topic). If that
    ''' fails, the last saved status name is used instead.
    ''' </summary>
    Private Sub Refresh_Uebersicht()
        C1Pendenzen.Enabled = False
        Try
            Dim Pendenzstatus_id As Integer = -1
            For Each row As DataRow In Statusdata.Rows
                If row("Bezeichnung") = StatusToolStripComboBox.SelectedItem Then
                    Pendenzstatus_id = row("Pendenzstatusnr")
                End If
            Next
            data = Pendenzen.Get_Pendenzuebersicht(0, Pendenzstatus_id, Aktuelles_Thema)
            Save_Status = StatusToolStripComboBox.SelectedItem
        Catch ex As Exception
            Dim id As Integer = -1
            For Each row As DataRow In Statusdata.Rows
                If row("Bezeichnung") = Save_Status Then
                    id = row("Pendenzstatusnr")
                End If
            Next
            data = Pendenzen.Get_Pendenzuebersicht(0, id, Aktuelles_Thema)
        End Try

        ' Column filters are collected before rebinding so they can be put back afterwards, stored
        ' as ";Caption:Text" pairs. Example: one filter "x" on Status gives ";Status:x".
        Dim filters As String = ""

        Try

            For Each c1Col As C1DataColumn In C1Pendenzen.Columns
                If Not c1Col.FilterText = "" Then
                    filters = filters & ";" & c1Col.Caption & ":" & c1Col.FilterText
                End If
            Next

        Catch ex As Exception

        End Try

        C1Pendenzen.DataSource = data
        C1Pendenzen.DataMember = data.TableName
        SpaltenTitel.Spaltentitel_aktualisieren(C1Pendenzen, "Pendenzuebersicht", data, False)

        Try
            ' The leading ";" makes the first split element empty, so Length > 1 means at least
            ' one filter. The empty element fails its column lookup inside the inner Try and is
            ' skipped. Columns are found again by caption.
            Dim p() As String = filters.Split(";")
            If p.Length > 1 Then
                For Each s In p
                    Dim f() As String = s.Split(":")
                    Try
                        C1Pendenzen.Columns(f(0)).FilterText = f(1)
                    Catch ex As Exception

                    End Try

                Next
            End If
        Catch ex As Exception

        End Try

        C1Pendenzen.Enabled = True

        ' Form security is applied again after every reload of the overview.
        sec.Set_Form_Security(Me)

    End Sub

    ''' <summary>
    ''' Pendenz.Add_New creates the record first and its number goes to the modal form; after the
    ''' form closes, the whole tab is rebuilt.
    ''' </summary>
    Private Sub tsbtnNewPendenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnNewPendenz.Click
        Dim pendenzForm As New frmPendenz(Pendenz.Add_New(Aktuelles_Thema), Aktuelles_Thema, FormReadonly, False)
        pendenzForm.ShowDialog()
        Refresh_Pendenzen()
    End Sub

    Private Sub tsbtnDeletePendenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnDeletePendenz.Click
        ' Asks with message 290, then deletes the Pendenznr of the grid's current row.
        If msg.Show_MessageYesNo(290) = MsgBoxResult.Yes Then
            Pendenz.Delete_Pendenz(C1Pendenzen.Columns("Pendenznr").Value)
            Refresh_Pendenzen()
        End If

    End Sub


    ''' <summary>
    ''' Inactive rows are struck out and gray. A status number below 3 with Termin before now turns
    ''' the text red, which overrides the gray. Example: status 2 and Termin yesterday gives red.
    ''' Any failure, such as a missing column or an empty value, leaves the default style.
    ''' </summary>
    Private Sub C1Pendenzen_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles C1Pendenzen.FetchRowStyle
        Try
            If C1Pendenzen.Columns("aktiv").CellValue(e.Row) = False Then
                Dim f As Font = e.CellStyle.Font
                e.CellStyle.Font = New Font(f, FontStyle.Strikeout)
                e.CellStyle.ForeColor = Color.Gray
            End If

            If C1Pendenzen.Columns("PendenzStatusNr").CellValue(e.Row) < 3 Then
                If C1Pendenzen.Columns("Termin").CellValue(e.Row) < Now Then
                    e.CellStyle.ForeColor = Color.Red
                End If

            End If
        Catch
        End Try
    End Sub

    Private Sub C1Pendenzen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Pendenzen.DoubleClick
        Try
            ' Opened non-modal with ThemaNr 0. The list reloads when it closes (evh_Pendenz_Closed).
            Dim pendenzForm As New frmPendenz(C1Pendenzen.Columns("Pendenznr").Value, 0, FormReadonly, False)
            ' Sharing this form's MDI parent opens the item as a sibling child window. Failures,
            ' such as having no current row, are ignored.
            pendenzForm.MdiParent = MdiParent
            pendenzForm.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The menu reuses the double-click handler, so both open the current row the same way.
    ''' </summary>
    Private Sub AnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnzeigenToolStripMenuItem.Click
        C1Pendenzen_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' The menu reuses the toolbar button handler, so a new item is created and the tab refreshed
    ''' as there.
    ''' </summary>
    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click
        tsbtnNewPendenz_Click(sender, e)
    End Sub

#End Region


End Class
