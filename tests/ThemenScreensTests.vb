Imports System.IO
Imports Themenmanagement.DB
Imports Themenmanagement.QUAVAREL.VV.Vertrag

''' <summary>
''' The topic screens (frmThemenübersicht, frmSuche, frmDetail with its tabs, frmTreeselect,
''' frmPendenz) on the seed of db/30_themen.sql, in the Swiss date format they are written for.
''' Jobs that ask through an InputBox, a MsgBox or a modal dialog are left to the hand runs, and
''' so is the "all" view of the development entries: it reads the templates beside the program
''' (Application.StartupPath), which here is the test runner's folder.
''' </summary>
Public Class ThemenScreensTests
    Implements IDisposable

    ''' <summary>
    ''' Instance field initializers run before the constructor body, so this holds the culture the
    ''' thread had before New switches it; xUnit builds one instance per test, so each test gets its
    ''' culture back in Dispose.
    ''' </summary>
    Private ReadOnly Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' Under de-CH dates read and print as dd.MM.yyyy, which is what the assertions compare,
        ' e.g. "04.03.2031" for 4 March 2031 and "01.02.2030" typed for 1 February 2030.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-CH")
        ' Every test opens forms or classes that read the database, so the session is set up here
        ' before any test body runs.
        TestDb.Anmelden()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Puts back the culture saved at construction so tests that run later on this thread are
        ' not left in de-CH.
        Threading.Thread.CurrentThread.CurrentCulture = Kultur
    End Sub

    ''' <summary>
    ''' A saved topic of its own with the keyword "Wort&lt;nr&gt;x", which no other topic contains.
    ''' </summary>
    Private Function Neues_Thema(ByVal kategorie As Integer) As Integer
        Dim t As New Thema
        ' Add_New hands out the new number, and title and keyword are built from it so no seed
        ' topic can match them: number 57 gives "Test 57" and "Wort57x".
        Dim nr = t.Add_New()
        t.sTitel = "Test " & nr
        t.iKategorieNr = kategorie
        t.sSuchbegriffe = "Wort" & nr & "x"
        ' Only after Save_Data do the screens, which read the database, see the fields set above.
        t.Save_Data()
        t.Dispose()
        Return nr
    End Function

    Private Function Detail(ByVal nr As Integer) As frmDetail
        Dim f As New frmDetail(nr)
        f.Show()
        ' DoEvents runs the messages queued while the form was shown, so its loading is done
        ' before the caller reads any control.
        Application.DoEvents()
        Return f
    End Function

    Private Function Uebersicht(ByVal main As frmMain) As frmThemenübersicht
        main.Show()
        ' The menu opens the overview as an MDI child; Assert.Single then fails if the main form
        ' has none or more than one child, so each call needs a fresh frmMain.
        main.mnuThemen.PerformClick()
        Application.DoEvents()
        Return Assert.IsType(Of frmThemenübersicht)(Assert.Single(main.MdiChildren))
    End Function

    Private Sub Kategorie_Waehlen(ByVal frm As frmThemenübersicht, ByVal nr As Integer)
        ' The tests pick a category by setting the selected node; the overview then reloads its
        ' grid, which is what the assertions after each call check.
        frm.TreeKategorien.SelectedNode = frm.FindNode(frm.TreeKategorien.Nodes, nr, nr)
    End Sub

    ''' <summary>
    ''' The position in the grid of the row whose column has the value.
    ''' </summary>
    Private Function Zeile(ByVal grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal spalte As String, ByVal wert As Object) As Integer
        ' Single throws when no row or more than one row has the value, so a missing or duplicated
        ' topic fails the test here; the Object comparison is late-bound, so an Integer matches a
        ' numeric cell.
        Return Zeilen(grid).Single(Function(i) grid.Columns(spalte).CellValue(i) = wert)
    End Function

    ''' <summary>
    ''' The numbers of the data rows the grid shows (their Tag; without grouping also their index).
    ''' </summary>
    Private Function Zeilen(ByVal grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As IEnumerable(Of Integer)
        ' OfType drops every row whose Tag is not an Integer, so only data rows count; the numbers
        ' returned are used by Zeile and Werte as the row argument to CellValue.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Tag).OfType(Of Integer)()
    End Function

    ''' <summary>
    ''' A left click on the overview's row of the topic.
    ''' </summary>
    Private Sub Anklicken(ByVal frm As frmThemenübersicht, ByVal nr As Integer)
        Dim i = Zeile(frm.C1Themen, "ThemanNr", nr)
        ' The point is 5 pixels from the left and 2 pixels below the top of the row's display
        ' rectangle, so the press lands inside that row and the grid's mouse-down handling sees it
        ' as a left click on it.
        Ausloesen(frm.C1Themen, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, frm.C1Themen.GetRowDisplayRectangle(i, False).Y + 2, 0))
    End Sub

    Private Function Werte(ByVal grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal spalte As String) As Integer()
        ' Sorting makes the result independent of the grid's order: rows for tasks 12 and 10 give
        ' {10, 12}. Expected arrays written in creation order match only while later Add_New calls
        ' return larger numbers.
        Return Zeilen(grid).Select(Function(i) CInt(grid.Columns(spalte).CellValue(i))).OrderBy(Function(n) n).ToArray()
    End Function

    Private Function Texte(ByVal nodes As IEnumerable) As String()
        ' Text is read late-bound on Object, so the same helper serves tree node collections and
        ' tab page collections.
        Return nodes.Cast(Of Object).Select(Function(n) CStr(n.Text)).ToArray()
    End Function

    Private Function Rtf_Datei(ByVal text As String) As String
        ' GetTempFileName creates an empty file, which is then overwritten with a minimal RTF
        ' document whose only content is the text, so the editor shows exactly "Erster Text." and
        ' nothing more.
        Dim datei = Path.GetTempFileName()
        File.WriteAllText(datei, "{\rtf1\ansi " & text & "}")
        Return datei
    End Function

    <Fact>
    Public Sub Overview_lists_a_category_fills_the_details_and_reloads_when_a_detail_form_closes()
        Dim main As New frmMain
        Dim frm = Uebersicht(main)
        ' The seed's top-level categories, compared in display order.
        Assert.Equal({"Gesellschaft", "Politik", "Wirtschaft"}, Texte(frm.TreeKategorien.Nodes))

        Kategorie_Waehlen(frm, 4)
        Dim themen As DataTable = frm.C1Themen.DataSource
        ' Gueltig_bis of topic 1 is null in the bound table, and the detail panel shows it as an
        ' empty text further on.
        Assert.Equal(DBNull.Value, themen.Select("ThemanNr = 1")(0)("Gueltig_bis"))
        Assert.Equal("Gültig ab", frm.C1Themen.Columns("Gueltig_ab").Caption)
        ' Rows are found by ThemanNr, yet the column is hidden from the user.
        Assert.False(frm.C1Themen.Splits(0).DisplayColumns("ThemanNr").Visible)

        ' A click on the row shows it in the detail panel.
        Anklicken(frm, 1)
        Assert.Equal("Bankkundengeheimnis", frm.txtTitel.Text)
        Assert.Equal("", frm.txtGueltigBis.Text)
        Assert.Equal("Finanzplatz", frm.txtKategorie.Text)
        ' A development node's text starts with its title and date separated by slashes, so only
        ' the prefix is checked.
        Assert.StartsWith("Ausgangslage/01.01.2020/", frm.TreeEntwicklung.Nodes(0).Text)
        Assert.Equal({"Medienmitteilung", "Interne Information"}, Texte(frm.TreeKommunikation.Nodes))
        Assert.True(frm.cbissue.Checked)
        Assert.Equal(1, frm.cbboxRelevanzQUAVAREL.SelectedValue)
        Assert.Equal("Wird laufend beobachtet", frm.txtIssueBemerkung.Text)

        ' A category without topics empties the panel; its detail form (topic 0) fails to load and
        ' opens with only Quit and New, unchanged.
        Kategorie_Waehlen(frm, 1)
        ' An empty Mutierer text and an empty communication tree show that the panel was cleared,
        ' not left on topic 1.
        Assert.Equal("", frm.txtMutierer.Text)
        Assert.Empty(frm.TreeKommunikation.Nodes)
        Assert.Equal(-1, frm.cbboxissueveraenderung.SelectedIndex)
        frm.ThemaAnzeigenbearbeitenToolStripMenuItem.PerformClick()
        Dim leer = main.MdiChildren.OfType(Of frmDetail).Single()
        Assert.False(leer.TSBtnSave.Enabled)
        Assert.True(leer.TSBtnNew.Enabled)
        ' Opening and closing this empty form must not mark it as changed, or closing it would ask
        ' to save.
        Assert.False(Feld(leer, "FormDataChanged"))
        leer.Close()
        ' Category 4 is picked again so that the refresh and the close of the next detail form
        ' start from the seed category.
        Kategorie_Waehlen(frm, 4)

        frm.tsbtnrefresh.PerformClick()
        ' The node's Tag holds the category number as a String, and the refresh keeps the
        ' selection.
        Assert.Equal("4", frm.TreeKategorien.SelectedNode.Tag)

        ' A topic changed elsewhere shows once a detail form closes. Saved with blank issue combos
        ' it holds 0 / 0, shown blank after a topic with values.
        Dim nr = Neues_Thema(4)
        Dim d = Detail(nr)
        ' Saved unchanged with its blank issue combos, which stores the 0 / 0 described above.
        d.TSBtnSave.PerformClick()
        d.Close()
        Assert.Equal("4", frm.TreeKategorien.SelectedNode.Tag)
        ' Topic 1 is clicked first so its issue values fill the combos; the -1 checks on the new
        ' topic then prove they are cleared rather than left over.
        Anklicken(frm, 1)
        Anklicken(frm, nr)
        Assert.Equal("Test " & nr, frm.txtTitel.Text)
        Assert.Equal(-1, frm.cbboxRelevanzQUAVAREL.SelectedIndex)
        Assert.Equal(-1, frm.cbboxissueveraenderung.SelectedIndex)
        main.Close()
        ' Deleted only after the main form is closed, so no open screen still shows the topic.
        Call New Thema().Delete(nr)
    End Sub

    <Fact>
    Public Sub Quick_search_selects_the_topic_by_button_and_Enter_and_the_clear_button_empties_it()
        Dim nr = Neues_Thema(6)
        ' Its description is null: searched and shown as empty.
        Dim t As New Thema
        t.Get_Thema(nr)
        ' SqlString.Null turns the description into a database null, the case this test covers.
        t.sBeschreibung = SqlTypes.SqlString.Null
        t.Save_Data()
        Dim main As New frmMain
        Dim frm = Uebersicht(main)
        Assert.Equal(100, frm.tstxtsuche.Width)

        ' Typed in upper case while the keyword is stored as "Wort57x", so the quick search must
        ' ignore case; it moves the tree to category 6 and selects the row.
        frm.tstxtsuche.Text = "WORT" & nr & "X"
        frm.TSBtnSuche.PerformClick()
        Assert.Equal("6", frm.TreeKategorien.SelectedNode.Tag)
        Assert.Equal(nr, frm.C1Themen.Columns("ThemanNr").Value)
        Assert.Equal("Test " & nr, frm.txtTitel.Text)
        Assert.Equal("", frm.txtBeschreibung.Text)
        Assert.Equal("Wort" & nr & "x", frm.txtSuchbegriffe.Text)

        ' Moving to category 1 first makes the Enter search do the whole selection again instead
        ' of finding it already done.
        Kategorie_Waehlen(frm, 1)
        Ausloesen(frm.tstxtsuche.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Return))
        Assert.Equal(nr, frm.C1Themen.Columns("ThemanNr").Value)
        ' This button opens the search window with the quick search text, which finds exactly the
        ' one topic.
        frm.ToolStripButton2.PerformClick()
        Application.DoEvents()
        Dim suche = main.MdiChildren.OfType(Of frmSuche).Single()
        Assert.Equal("Test " & nr, Assert.Single(CType(suche.C1Suchresultat.DataSource, DataTable).Select())("Bezeichnung"))

        frm.TSBtnFilterAufheben.PerformClick()
        Assert.Equal("", frm.tstxtsuche.Text)
        main.Close()
        t.Delete(nr)
    End Sub

    <Fact>
    Public Sub Search_window_finds_by_text_and_free_text_and_shows_a_hit_in_a_detail_form_the_overview_or_a_new_overview()
        Dim nr = Neues_Thema(6)
        Dim eintrag As New ThemaEntwicklung
        ' The free text holds "Frei57x" for topic 57, a string no seed entry contains, so the
        ' later free text search has one hit.
        eintrag.Save_freitext(eintrag.Add_New(nr, "Eintrag"), "Frei" & nr & "x im Text", 1, nr)
        Dim main As New frmMain
        Dim frm = Uebersicht(main)
        ' Lower case this time; the search window gets the text from the quick search box.
        frm.tstxtsuche.Text = "wort" & nr & "x"
        frm.ToolStripButton2.PerformClick()
        Application.DoEvents()
        Dim suche = main.MdiChildren.OfType(Of frmSuche).Single()
        ' The same table object is read after the second search, so the test expects the search to
        ' refill this DataTable rather than bind a new one.
        Dim treffer As DataTable = suche.C1Suchresultat.DataSource
        Assert.Equal("Test " & nr, Assert.Single(treffer.Select())("Bezeichnung"))

        suche.cbfreitext.Checked = True
        suche.txtSuchbegriff.Text = "frei" & nr & "x"
        suche.btnSuche.PerformClick()
        ' The free text search returns ThemaNr as text, hence CStr.
        Assert.Equal(CStr(nr), Assert.Single(treffer.Select())("ThemaNr"))

        suche.AnzeigenToolStripMenuItem.PerformClick()
        Assert.Equal("Test " & nr, main.MdiChildren.OfType(Of frmDetail).Single().txtTitel.Text)

        ' Category 1 is picked first so the menu item has to switch the overview back to category
        ' 6.
        Kategorie_Waehlen(frm, 1)
        suche.ÜbersichtAnzeigenToolStripMenuItem.PerformClick()
        Assert.Equal("6", frm.TreeKategorien.SelectedNode.Tag)
        Assert.Equal(nr, frm.C1Themen.Columns("ThemanNr").Value)
        Assert.Equal("Test " & nr, frm.txtTitel.Text)

        suche.AnzeigenInNeuemFensterToolStripMenuItem.PerformClick()
        Application.DoEvents()
        ' The new window is told apart from the first overview by reference.
        Dim neu = main.MdiChildren.OfType(Of frmThemenübersicht).Single(Function(f) f IsNot frm)
        Assert.Equal(nr, neu.C1Themen.Columns("ThemanNr").Value)
        Assert.Equal("Test " & nr, neu.txtTitel.Text)
        Assert.Equal(-1, neu.cbboxRelevanzQUAVAREL.SelectedIndex)

        ' Without a hit the menu items open nothing.
        suche.txtSuchbegriff.Text = "kein" & nr & "treffer"
        suche.btnSuche.PerformClick()
        ' Counted before the menu clicks so the check below shows that neither item opened a
        ' window.
        Dim offen = main.MdiChildren.Length
        suche.AnzeigenToolStripMenuItem.PerformClick()
        suche.AnzeigenInNeuemFensterToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.Equal(offen, main.MdiChildren.Length)
        main.Close()
    End Sub

    <Fact>
    Public Sub Detail_general_tab_saves_fields_dates_and_categories()
        Dim nr = Neues_Thema(3)
        Dim f = Detail(nr)
        Assert.Equal("Test " & nr, f.txtTitel.Text)
        ' 01.01.1900 marks an unset date and is shown blank.
        Assert.Equal("  .  .", f.txtGueltigab.Text)
        Assert.Equal("Gesellschaft", f.cbboxKategorie.Text)

        f.txtTitel.Text = "Geändert " & nr
        f.txtBeschreibung.Text = "Beschreibung " & nr
        ' Typed in dd.MM.yyyy under de-CH, so it is saved as 1 February 2030.
        f.txtGueltigab.Text = "01.02.2030"
        f.dtGueltigBis.Value = New Date(2031, 3, 4)
        ' Setting the picker writes its value into the text box in the same format.
        Assert.Equal("04.03.2031", f.txtGueltigbis.Text)
        f.cbboxKategorie.SelectedValue = 5
        ' The item is found by its name; an absent name gives -1 and SetItemChecked throws.
        f.clbNebenkategorien.SetItemChecked(f.clbNebenkategorien.Items.IndexOf("Energie"), True)
        f.cbissue.Checked = True
        f.cbboxRelevanzQUAVAREL.SelectedValue = 3
        f.txtIssueBemerkung.Text = "Bemerkung"
        ' Saved before New, because New loads a different topic into the same form.
        f.TSBtnSave.PerformClick()

        ' The form's own New loads a topic of its own, without persons, secondary categories or
        ' issue values.
        f.TSBtnNew.PerformClick()
        ' The persons control follows the form's current topic, which is now a topic other than
        ' nr.
        Assert.Equal(Feld(f, "Aktuelles_Thema"), f.ThemaPerson1.ThemaNr)
        Assert.NotEqual(nr, f.ThemaPerson1.ThemaNr)
        Assert.Empty(f.clbNebenkategorien.CheckedItems)
        Assert.Equal(-1, f.cbboxRelevanzQUAVAREL.SelectedIndex)
        f.Close()

        ' Read back through a new Thema, so the values come from the database and not from the
        ' form.
        Dim t As New Thema
        t.Get_Thema(nr)
        Assert.Equal("Geändert " & nr, t.sTitel.Value)
        Assert.Equal("Beschreibung " & nr, t.sBeschreibung.Value)
        Assert.Equal(New Date(2030, 2, 1), t.daGueltig_ab.Value)
        Assert.Equal(New Date(2031, 3, 4), t.daGueltig_bis.Value)
        Assert.Equal(5, t.iKategorieNr.Value)
        Assert.True(t.bIssue.Value)
        Assert.Equal(3, t.iIssue_Relevant_QUAVAREL.Value)
        Assert.Equal("Bemerkung", t.sIssue_Bemerkung.Value)
        ' Secondary categories are read through Kategorie; exactly one, "Energie", is expected.
        Dim neben As DataTable = New Kategorie().get_Nebenkategorien(nr)
        Assert.Equal("Energie", Assert.Single(neben.Select())("Bezeichnung"))
    End Sub

    <Fact>
    Public Sub New_topic_from_the_overview_closed_unsaved_is_removed()
        Dim main As New frmMain
        Dim frm = Uebersicht(main)
        frm.TSBtnNew.PerformClick()
        Dim f = main.MdiChildren.OfType(Of frmDetail).Single()
        Assert.Equal("Neues Thema", f.txtTitel.Text)
        Dim nr As Integer = Feld(f, "Aktuelles_Thema")
        Dim t As New Thema
        t.Get_Thema(nr)
        ' Opening the new topic already wrote its row to the database.
        Assert.Equal(1, t.daten.Rows.Count)
        f.Close()
        t.Get_Thema(nr)
        ' Closing without saving removed that row again.
        Assert.Equal(0, t.daten.Rows.Count)
        main.Close()
    End Sub

    <Fact>
    Public Sub Detail_applies_the_rights_of_the_role()
        Dim f = Detail(1)
        Assert.True(f.TSBtnSave.Enabled)
        Assert.True(f.TSBtnDelete.Visible)
        f.Close()
        ' Role 2 (amuster) may only read topics and does not see the delete button.
        Assert.True(Start.Anmelden("amuster"))
        Try
            f = Detail(1)
            Assert.False(f.TSBtnSave.Enabled)
            Assert.False(f.TSBtnNew.Enabled)
            Assert.False(f.TSBtnDelete.Visible)
            Assert.False(f.cbAktiv.Enabled)
            f.Close()
        Finally
            ' In Finally so that a failed assertion still leaves later tests logged in as root.
            Assert.True(Start.Anmelden("root"))
        End Try
    End Sub

    <Fact>
    Public Sub Category_picker_returns_the_picked_number_or_the_checked_names()
        ' The constructor's string picks single selection, where OK yields one category number.
        Dim einzeln As New frmTreeselect("OESelectSingle")
        einzeln.Show()
        ' Third root, its first child, then that child's first child; the seed gives this node the
        ' number 5.
        einzeln.TreeKategorien.SelectedNode = einzeln.TreeKategorien.Nodes(2).Nodes(0).Nodes(0)
        einzeln.btnOK.PerformClick()
        Assert.Equal(DialogResult.OK, einzeln.DialogResult)
        Assert.Equal(5, einzeln.SelectedValues)
        einzeln.Dispose()

        Dim mehrere As New frmTreeselect("OESelectMulti")
        mehrere.Show()
        mehrere.TreeKategorien.Nodes(1).Checked = True
        mehrere.TreeKategorien.Nodes(2).Nodes(0).Checked = True
        mehrere.btnOK.PerformClick()
        ' In multi mode the names of the checked nodes are collected, listed in tree order.
        Assert.Equal({"Politik", "Finanzplatz"}, mehrere.ncoltext.Cast(Of String))
        mehrere.Dispose()
    End Sub

    <Fact>
    Public Sub Development_tab_loads_edits_saves_lists_and_merges_the_entries()
        Dim nr = Neues_Thema(3)
        Dim e As New ThemaEntwicklung
        Dim erster = e.Add_New(nr, "Erster")
        Dim datei = Rtf_Datei("Erster Text.")
        ' Save_Dokument takes no entry number, so each call follows the Add_New it belongs to;
        ' reordering would attach a text to the other entry. The file is kept for adding as a
        ' document below.
        e.Save_Dokument(datei)
        Dim zweiter = e.Add_New(nr, "Zweiter")
        e.Save_Dokument(Rtf_Datei("Zweiter Text."))
        Dim f = Detail(nr)
        ' Showing the tab loads the entries and selects the first one.
        f.TabControl1.SelectedTab = f.TabPage3

        Assert.Equal(erster, f.TreeEntwicklung.SelectedNode.Tag)
        Assert.Equal("Erster Text.", f.ShuEditorEntwicklung.rtbText.Text)
        f.ShuEditorEntwicklung.rtbText.AppendText(" Neu" & nr & "x.")
        Assert.True(Feld(f, "Entwicklungstext_Changed"))
        ' Saving clears the change flag and stores the text where the free text search finds it.
        f.ShuEditorEntwicklung.Save_Extended()
        Assert.False(Feld(f, "Entwicklungstext_Changed"))
        Assert.Equal(nr, Assert.Single(New Thema().Freitext_Suche("Neu" & nr & "x").Select())("Themannr"))

        ' The entry's own documents.
        f.Entwicklungsdokumente.Datei_Hinzufuegen(datei)
        Assert.Equal(Path.GetFileName(datei), Assert.Single(f.Entwicklungsdokumente.lvDokumente.Items.Cast(Of ListViewItem)).Text)

        f.ÜbersichtToolStripMenuItem.PerformClick()
        Dim kaesten = f.pnlUebersicht.Controls.OfType(Of ExtendedRichTextBox.RichTextBoxPrintCtrl).ToList()
        ' Sorted because the order of the boxes in the panel is not asserted.
        Assert.Equal({"Erster Text. Neu" & nr & "x.", "Zweiter Text."}, kaesten.Select(Function(k) k.Text.Trim()).OrderBy(Function(s) s))
        ' Each box is named after its entry number, which is how the double-clicked box is found
        ' and which entry it selects.
        Ausloesen(kaesten.Single(Function(k) k.Name = CStr(zweiter)), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(zweiter, f.TreeEntwicklung.SelectedNode.Tag)
        Assert.Equal("Zweiter Text.", f.ShuEditorEntwicklung.rtbText.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Communication_tab_shows_one_tab_per_variant_of_the_selected_entry()
        Dim nr = Neues_Thema(3)
        Dim k As New Kommunikation
        Dim mitteilung = k.Add_New(nr, "Mitteilung")
        Dim intern = k.Add_New(nr, "Intern")
        Dim a As New Auspraegung
        Dim kurz = a.Add_New(mitteilung, "Kurz")
        a.Add_New(mitteilung, "Lang")
        a.Add_New(intern, "Ausprägung")
        Dim f = Detail(nr)
        f.TabControl1.SelectedTab = f.TabPage4

        Assert.Equal({"Mitteilung", "Intern"}, Texte(f.TreeKommunikation.Nodes))
        ' The first entry is selected by default, so its two variants get the tabs.
        Assert.Equal({"Kurz", "Lang"}, Texte(f.TabControlKommunikation.TabPages))
        ' check_text_changes finds the variant editors by this name.
        Dim variante = Assert.IsType(Of KommAuspraegung.Kommunikationsauspraegung)(Assert.Single(f.TabControlKommunikation.TabPages(0).Controls))
        Assert.Equal("Kommunikationsauspraegung", variante.Name)
        Assert.Equal(kurz, variante.KommunikationAuspraegungnr)

        ' A variant added while the focus is on a variant page.
        variante.Focus()
        a.Add_New(mitteilung, "Neu")
        f.Refresh_Auspraegungen()
        Assert.Equal({"Kurz", "Lang", "Neu"}, Texte(f.TabControlKommunikation.TabPages))

        ' Selecting the second entry replaces the tabs with its single variant.
        f.TreeKommunikation.SelectedNode = f.TreeKommunikation.Nodes(1)
        Assert.Equal({"Ausprägung"}, Texte(f.TabControlKommunikation.TabPages))
        f.Close()
    End Sub

    <Fact>
    Public Sub Journal_tab_lists_the_journal_with_column_titles()
        Dim f = Detail(1)
        f.TabControl1.SelectedTab = f.TabPage1
        Dim journal As DataTable = f.C1Journal.DataSource
        ' The seed journal of topic 1, in this listed order.
        Assert.Equal({"Issue-Relevanz festgelegt", "Thema eröffnet"}, journal.Select().Select(Function(r) CStr(r("Eintrag"))))
        Assert.Equal("Mitarbeiter", f.C1Journal.Columns("Mutierer").Caption)
        Assert.False(f.C1Journal.Splits(0).DisplayColumns("Journalnr").Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Tasks_tab_lists_by_state_marks_rows_keeps_filters_exports_and_opens_a_task()
        Dim nr = Neues_Thema(3)
        Dim p As New clsPendenz
        Dim heute = p.Add_New(nr)
        Dim spaeter = p.Add_New(nr)
        Dim weg = p.Add_New(nr)
        ' The task is still listed below, struck through, so Delete_Pendenz leaves it in the list.
        p.Delete_Pendenz(weg)
        Dim pf As New frmPendenz(spaeter, nr, False, False)
        pf.Show()
        pf.txtTitel.Text = "Später " & nr
        ' A due date far ahead keeps this task from being marked red.
        pf.dtTermin.Value = New Date(2099, 1, 1)
        ' Status value 2 is the one the "In Bearbeitung" filter shows below.
        pf.cbboxStatus.SelectedValue = 2
        pf.btnOK.PerformClick()

        Dim f = Detail(nr)
        f.TabControl1.SelectedTab = f.TabPage6
        Dim grid = f.C1Pendenzen
        Assert.Equal({"Alle", "Offen", "In Bearbeitung", "Erledigt"}, f.StatusToolStripComboBox.Items.Cast(Of String))
        Assert.Equal("Offen", f.StatusToolStripComboBox.SelectedItem)
        ' The default "Offen" filter hides the task set to status 2.
        Assert.Equal({heute, weg}, Werte(grid, "Pendenznr"))
        ' Open and due today (before now): red; inactive: struck through as well.
        Dim zeileHeute = grid.Rows(Zeile(grid, "Pendenznr", heute))
        Dim zeileWeg = grid.Rows(Zeile(grid, "Pendenznr", weg))
        Assert.Equal(Color.Red, zeileHeute.DefaultCellStyle.ForeColor)
        Assert.False(zeileHeute.DefaultCellStyle.Font.Strikeout)
        Assert.True(zeileWeg.DefaultCellStyle.Font.Strikeout)

        f.StatusToolStripComboBox.SelectedItem = "Alle"
        Assert.Equal({heute, spaeter, weg}, Werte(grid, "Pendenznr"))
        Assert.NotEqual(Color.Red, grid.Rows(Zeile(grid, "Pendenznr", spaeter)).DefaultCellStyle.ForeColor)
        grid.Columns("Titel").FilterText = "Später"
        ' The column filter survives the status change, and both filters together leave only that
        ' task.
        f.StatusToolStripComboBox.SelectedItem = "In Bearbeitung"
        Assert.Equal("Später", grid.Columns("Titel").FilterText)
        Assert.Equal({spaeter}, Werte(grid, "Pendenznr"))

        Dim temp = Globals.clsapplication.sTmp_filepath.Value
        Dim vorher = Directory.GetFiles(temp, "*.xlsx")
        f.ToolStripButton7.PerformClick()
        ' The export is found as the one xlsx file in the temp folder that was not there before
        ' the click.
        Dim datei = Assert.Single(Directory.GetFiles(temp, "*.xlsx").Except(vorher))
        Assert.Equal(datei, TestDb.Zuletzt_Geoeffnet())

        ' A double-click opens the task of the current row in its own window.
        grid.Bookmark = Zeile(grid, "Pendenznr", spaeter)
        Ausloesen(grid, "OnDoubleClick", EventArgs.Empty)
        Dim offen = Application.OpenForms.OfType(Of frmPendenz).Single()
        Assert.Equal("Später " & nr, offen.txtTitel.Text)
        ' Closing it reloads the list.
        offen.txtTitel.Text = "Später geändert " & nr
        offen.btnOK.PerformClick()
        ' The list is reloaded after OK, so the grid shows the changed title.
        Assert.Equal("Später geändert " & nr, grid.Columns("Titel").CellValue(Zeile(grid, "Pendenznr", spaeter)))
        f.Close()
    End Sub

    <Fact>
    Public Sub Task_form_saves_on_OK_is_read_only_when_asked_and_reports_its_closing()
        Dim nr = Neues_Thema(3)
        Dim pendenz = New clsPendenz().Add_New(nr)
        Dim geschlossen = 0
        ' Counts Pendenz_Closed events; removed in Finally so the handler outlives no failed test.
        Dim zaehlen As MyGenericEventHandler.Pendenz_ClosedEventHandler = Sub() geschlossen += 1
        AddHandler Globals.MyEventHandler.Pendenz_Closed, zaehlen
        Try
            Dim f As New frmPendenz(pendenz, nr, False, False)
            f.Show()
            Assert.Equal("Neue Pendenz", f.txtTitel.Text)
            Assert.Equal("Offen", f.cbboxStatus.Text)
            Assert.True(f.cbAktiv.Checked)
            f.txtTitel.Text = "Bericht " & nr
            f.txtText.Text = "Entwurf"
            f.dtTermin.Value = New Date(2030, 5, 6)
            f.cbboxStatus.SelectedValue = 3
            f.cbAktiv.Checked = False
            f.btnOK.PerformClick()
            ' OK saved, disposed the form and raised the event exactly once.
            Assert.True(f.IsDisposed)
            Assert.Equal(1, geschlossen)

            Dim zeile = Assert.Single(New clsPendenzUebersicht().Get_Pendenzuebersicht(0, -1, nr).Select())
            ' Joined into one string so one assertion covers all three; status value 3 is shown as
            ' "Erledigt".
            Assert.Equal("Bericht " & nr & "/Entwurf/Erledigt", zeile("Titel") & "/" & zeile("Text") & "/" & zeile("Status"))
            Assert.Equal(New Date(2030, 5, 6), zeile("Termin"))
            Assert.False(zeile("Aktiv"))

            ' The third argument True opens the task read-only, so its fields and OK are disabled.
            f = New frmPendenz(pendenz, 0, True, False)
            f.Show()
            Assert.Equal("Bericht " & nr, f.txtTitel.Text)
            Assert.False(f.txtTitel.Enabled)
            Assert.False(f.btnOK.Enabled)
            f.btnAbbrechen.PerformClick()
            Assert.True(f.IsDisposed)
            ' Cancel also disposes the form and raises the event, so the count reaches 2.
            Assert.Equal(2, geschlossen)
        Finally
            RemoveHandler Globals.MyEventHandler.Pendenz_Closed, zaehlen
        End Try
    End Sub

    <Fact>
    Public Sub ReadFromFile_gives_one_character_per_byte_and_WriteToFile_reports_failure()
        ' Never shown; the two file methods are used without loading the form.
        Dim f As New frmDetail(0)
        Dim datei = Path.GetTempFileName()
        Assert.Equal(0, f.WriteToFile(datei, "Grüsse"))
        ' The ü takes two bytes in the file, and reading one character per byte turns it into two
        ' characters.
        Assert.Equal("GrÃ¼sse", f.ReadFromFile(datei))
        Assert.Equal(0, f.WriteToFile(datei, "Neu"))
        ' The second write replaces the content rather than appending to it.
        Assert.Equal("Neu", f.ReadFromFile(datei))
        File.Delete(datei)
        ' A missing file reads as an empty string.
        Assert.Equal("", f.ReadFromFile(datei))
        ' The path runs through a file as if it were a folder, so the write cannot succeed and
        ' returns 2.
        Assert.Equal(2, f.WriteToFile(Path.Combine(datei, "fehlt", "x.txt"), "x"))
        f.Dispose()
    End Sub
End Class
