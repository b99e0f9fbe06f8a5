Imports System.IO
Imports Themenmanagement.DB
Imports Themenmanagement.QUAVAREL.VV.Vertrag

''' <summary>
''' The topic data (db.Thema, categories, development entries, communication entries and their
''' variants, tasks) through the classes as the topic screens call them.
''' </summary>
Public Class ThemenDatenTests

    ''' <summary>
    ''' A new topic, made as frmDetail makes one.
    ''' </summary>
    Private Function NeuesThema() As Integer
        ' The Thema object is disposed as soon as the number is taken. Tests that only need a
        ' topic to hang rows on use this helper.
        Dim t As New Thema
        NeuesThema = t.Add_New()
        t.Dispose()
    End Function

    ''' <summary>
    ''' Returns the texts of one tree level in order, not of nested nodes, so a level can be
    ''' compared with an array.
    ''' </summary>
    Private Function Knoten(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    <Fact>
    Public Sub Topic_is_added_saved_read_back_soft_deleted_and_removed()
        TestDb.Anmelden()
        Dim t As New Thema
        ' Add_New returns the new number and sets Neuer_Datensatz until Save_Data runs. A separate
        ' instance reads the row, so the checks below see what reached the database rather than
        ' t's own fields.
        Dim nr = t.Add_New()
        Assert.True(t.Neuer_Datensatz)

        Dim gelesen As New Thema
        gelesen.Get_Thema(nr)
        ' A new topic defaults to the title "Neues Thema", is active and is valid from 1900-01-01.
        ' MutiererText ends with the Tgnummer "root" of the logged-in employee.
        Assert.Equal("Neues Thema", gelesen.sTitel.Value)
        Assert.True(gelesen.bAktiv.Value)
        Assert.Equal(New Date(1900, 1, 1), gelesen.daGueltig_ab.Value)
        Assert.Equal("Administrator System, root", gelesen.MutiererText)

        ' Fields are assigned as plain values here, while reads go through .Value. Save_Data
        ' writes them and clears Neuer_Datensatz.
        t.sTitel = "Thema " & nr
        t.iKategorieNr = 5
        t.sSuchbegriffe = "Test"
        t.daGueltig_bis = New Date(2031, 12, 31)
        t.iIssue_Relevant_QUAVAREL = 2
        t.Save_Data()
        Assert.False(t.Neuer_Datensatz)
        gelesen.Get_Thema(nr)
        Assert.Equal("Thema " & nr, gelesen.sTitel.Value)
        Assert.Equal(5, gelesen.iKategorieNr.Value)
        Assert.Equal(New Date(2031, 12, 31), gelesen.daGueltig_bis.Value)
        Assert.Equal(2, gelesen.iIssue_Relevant_QUAVAREL.Value)
        ' iIssue_Relevant_Veraenderung was never assigned, so it reads back as null rather than as
        ' a default number.
        Assert.True(gelesen.iIssue_Relevant_Veraenderung.IsNull)

        ' Delete_Thema keeps the row and its title and only sets bAktiv to False.
        t.Delete_Thema(0)
        gelesen.Get_Thema(nr)
        Assert.False(gelesen.bAktiv.Value)
        Assert.Equal("Thema " & nr, gelesen.sTitel.Value)

        ' Delete removes the row itself, so Get_Thema leaves daten without rows.
        t.Delete(nr)
        gelesen.Get_Thema(nr)
        Assert.Equal(0, gelesen.daten.Rows.Count)
        t.Dispose()
        gelesen.Dispose()
    End Sub

    <Fact>
    Public Sub Get_Themen_Freitext_Suche_and_Get_Journal_find_their_rows()
        TestDb.Anmelden()
        Dim t As New Thema
        Dim nr = t.Add_New()
        Dim wort = "Suchwort" & nr
        t.sTitel = "Gesucht " & nr
        t.iKategorieNr = 3
        t.Save_Data()
        Dim eintrag As New ThemaEntwicklung
        Dim enr = eintrag.Add_New(nr, "Eintrag")
        ' The search word goes only into the free text of a development entry, never into the
        ' topic. Finding the topic therefore shows that Freitext_Suche also searches entry texts.
        eintrag.Save_freitext(enr, "Vorher " & wort & " nachher", 1, nr)

        Dim suche As New Thema
        suche.cpMainConnectionProvider = conn
        ' Get_Themen returns "" rather than DBNull for Suchbegriffe and Beschreibung that were
        ' never set.
        Dim zeile = suche.Get_Themen().Rows.Cast(Of DataRow).Single(Function(r) r("ThemanNr") = nr)
        Assert.Equal(3, zeile("Kategorienr"))
        Assert.Equal("Gesucht " & nr, zeile("Titel"))
        Assert.Equal("", zeile("Suchbegriffe"))
        Assert.Equal("", zeile("Beschreibung"))

        ' The upper-cased word still matches, while the word with an extra letter matches nothing.
        Dim treffer = suche.Freitext_Suche(UCase(wort))
        Assert.Equal(1, treffer.Rows.Count)
        Assert.Equal(nr, treffer.Rows(0)("Themannr"))
        Assert.Equal(3, treffer.Rows(0)("Kategorienr"))
        Assert.Equal("Gesucht " & nr, treffer.Rows(0)("Titel"))
        Assert.Equal(0, suche.Freitext_Suche(wort & "x").Rows.Count)

        ' Get_Journal reads the journal of the topic last loaded with Get_Thema, so that call must
        ' come first. Seeded topic 1 has exactly these two entries, in this order.
        suche.Get_Thema(1)
        Dim journal = suche.Get_Journal()
        Assert.Equal({"Issue-Relevanz festgelegt", "Thema eröffnet"}, journal.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Eintrag"))).ToArray())
    End Sub

    <Fact>
    Public Sub Category_tree_holds_children_under_parents_and_a_category_lists_its_topics()
        TestDb.Anmelden()
        Dim k As New Kategorie
        Dim tree As New TreeView
        k.Load_Treeview(tree)
        ' Load_Treeview nests child categories under their parents. Each node's Tag holds the
        ' category number as a string, for example "2" for Wirtschaft.
        Assert.Equal({"Gesellschaft", "Politik", "Wirtschaft"}, Knoten(tree.Nodes))
        Dim wirtschaft = tree.Nodes(2)
        Assert.Equal("2", wirtschaft.Tag)
        Assert.Equal({"Finanzplatz"}, Knoten(wirtschaft.Nodes))
        Assert.Equal({"Regulierung"}, Knoten(wirtschaft.Nodes(0).Nodes))
        Assert.Equal({"Energie"}, Knoten(tree.Nodes(1).Nodes))
        ' FindNode searches nested levels: category 5 lies two levels below Wirtschaft and is
        ' found. An unknown number gives Nothing.
        Assert.Same(wirtschaft.Nodes(0).Nodes(0), k.FindNode(tree.Nodes, 5, "5"))
        Assert.Null(k.FindNode(tree.Nodes, 99, "99"))

        ' Get_Themen(4) lists only topics of category 4 and joins in the category name. Seeded
        ' topic 1 carries Gueltig_Bis 1900-01-01.
        Dim themen = k.Get_Themen(4)
        Dim zeile = themen.Rows.Cast(Of DataRow).Single(Function(r) r("themannr") = 1)
        Assert.Equal("Bankkundengeheimnis", zeile("Titel"))
        Assert.Equal("Finanzplatz", zeile("Kategorie"))
        Assert.Equal(New Date(1900, 1, 1), zeile("Gueltig_Bis"))
        Assert.All(themen.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(4, r("Kategorienr")))
    End Sub

    <Fact>
    Public Sub Secondary_categories_are_set_and_cleared()
        TestDb.Anmelden()
        Dim nr = NeuesThema()
        Dim k As New Kategorie
        ' The third argument 1 sets a secondary category and 0 clears it. The fourth argument is
        ' stored as Mutierer, which is checked through the raw Nebenkategorie table.
        k.Update_Nebenkategorie(3, nr, 1, 1)
        k.Update_Nebenkategorie(5, nr, 1, 1)
        Dim gespeichert = New clsStammdaten().Get_Stammdaten("Nebenkategorie", "Themanr").Select("Themanr = " & nr & " AND Kategorienr = 3")
        Assert.Equal(1, Assert.Single(gespeichert)("Mutierer"))
        ' get_Nebenkategorien joins in the category names. Here the rows come in category order: 3
        ' Gesellschaft, then 5 Regulierung.
        Dim neben As DataTable = k.get_Nebenkategorien(nr)
        Assert.Equal({"Gesellschaft", "Regulierung"}, neben.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Bezeichnung"))).ToArray())
        Assert.Equal(3, neben.Rows(0)("Kategorienr"))

        k.Update_Nebenkategorie(3, nr, 0, 1)
        neben = k.get_Nebenkategorien(nr)
        Assert.Equal({"Regulierung"}, neben.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Bezeichnung"))).ToArray())
        ' Setting a cleared pair again brings the count back to 2, so the pair is active once more
        ' without a second row.
        k.Update_Nebenkategorie(3, nr, 1, 1)
        Assert.Equal(2, k.get_Nebenkategorien(nr).Rows.Count)
    End Sub

    <Fact>
    Public Sub Development_entry_is_added_renamed_gets_its_document_and_is_listed()
        TestDb.Anmelden()
        Dim nr = NeuesThema()
        Dim e As New ThemaEntwicklung
        ' Add_New sets Neuer_Datensatz. After the first entry is loaded with Get_ThemaEntwicklung,
        ' Save_Data writes the new name and clears the flag.
        Dim erster = e.Add_New(nr, "Erster Eintrag")
        Assert.True(e.Neuer_Datensatz)
        Dim zweiter = e.Add_New(nr, "Zweiter Eintrag")

        e.Get_ThemaEntwicklung(erster)
        e.sBezeichnung = "Umbenannt"
        e.Save_Data()
        Assert.False(e.Neuer_Datensatz)

        ' The bound 999 gives 1000 bytes from a fixed seed, and the first byte is set to 0.
        Dim inhalt(999) As Byte
        Dim zufall As New Random(7)
        zufall.NextBytes(inhalt)
        inhalt(0) = 0
        Dim datei = Path.GetTempFileName()
        File.WriteAllBytes(datei, inhalt)
        ' Save_Dokument stores the file for the entry last loaded, here the first one, and returns
        ' True on success.
        Assert.True(e.Save_Dokument(datei))
        ' Written over a larger file, which is cut to the document.
        Dim zurueck = Path.GetTempFileName()
        File.WriteAllBytes(zurueck, New Byte(4999) {})
        ' Get_Dokument writes into the given path and returns that same path.
        Assert.Equal(zurueck, e.Get_Dokument(zurueck))
        Assert.Equal(inhalt, File.ReadAllBytes(zurueck))
        ' A save that cannot reach the database leaves the file as it is.
        TestDb.Ohne_Datenbank(Sub() Assert.False(e.Save_Dokument(datei)))
        Assert.Equal(inhalt, File.ReadAllBytes(datei))
        File.Delete(datei)
        File.Delete(zurueck)

        Dim tree As New TreeView
        ' Entries are listed in creation order, with their number in Tag. Each node text starts
        ' with the name and ends with "/" and the creator's name.
        e.Get_Eintraege(tree, nr)
        Assert.Equal(2, tree.Nodes.Count)
        Assert.Equal(erster, tree.Nodes(0).Tag)
        Assert.StartsWith("Umbenannt/", tree.Nodes(0).Text)
        Assert.EndsWith("/Administrator System", tree.Nodes(0).Text)
        Assert.StartsWith("Zweiter Eintrag/", tree.Nodes(1).Text)
        ' The first column of this table holds the entry number, in creation order.
        Dim alle = e.Get_Eintraege(nr, 2)
        Assert.Equal({erster, zweiter}, alle.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub Communication_entry_and_its_variants_are_added_renamed_and_soft_deleted()
        TestDb.Anmelden()
        Dim nr = NeuesThema()
        Dim k As New Kommunikation
        Dim knr = k.Add_New(nr, "Mitteilung")
        Dim a As New Auspraegung
        Dim erste = a.Add_New(knr, "Ausprägung")
        Dim zweite = a.Add_New(knr, "Kurzfassung")

        Dim tree As New TreeView
        ' Communication nodes show only the name. Get_Auspraegungen lists the variants in creation
        ' order, each carrying its Kommunikationnr.
        k.Get_Eintraege(tree, nr)
        Assert.Equal({"Mitteilung"}, Knoten(tree.Nodes))
        Assert.Equal(knr, tree.Nodes(0).Tag)
        Dim varianten = k.Get_Auspraegungen(knr)
        Assert.Equal({erste, zweite}, varianten.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("KommunikationAuspraegungNr"))).ToArray())
        Assert.Equal(knr, varianten.Rows(0)("Kommunikationnr"))
        Assert.Equal("Ausprägung", varianten.Rows(0)("Bezeichnung"))

        ' The entry is loaded before it is changed and saved, and saving sets MutiererText.
        k.Get_Kommunikation(knr)
        k.sBezeichnung = "Medienmitteilung"
        k.Save_Data()
        Assert.Equal("Administrator System, root", k.MutiererText)
        ' Refilling the same tree still yields one node, so Get_Eintraege replaces the earlier
        ' nodes rather than adding to them.
        k.Get_Eintraege(tree, nr)
        Assert.Equal({"Medienmitteilung"}, Knoten(tree.Nodes))
        a.Get_Kommunikationauspraegung(zweite)
        a.sBezeichnung = "Langfassung"
        a.Save_Data()
        Assert.Equal("Langfassung", k.Get_Auspraegungen(knr).Rows(1)("Bezeichnung"))

        ' A deleted variant leaves Get_Auspraegungen. Delete_Kommunikation removes the entry from
        ' the tree, yet its row stays with bAktiv False.
        a.Delete_Auspraegung(erste)
        Assert.Equal(1, k.Get_Auspraegungen(knr).Rows.Count)
        k.Delete_Kommunikation(knr)
        k.Get_Eintraege(tree, nr)
        Assert.Equal(0, tree.Nodes.Count)
        k.Get_Kommunikation(knr)
        Assert.False(k.bAktiv.Value)
    End Sub

    <Fact>
    Public Sub Task_is_added_listed_by_state_and_deleted()
        TestDb.Anmelden()
        Dim status As New clsPendenzstatus
        status.cpMainConnectionProvider = conn
        ' Only active statuses are compared, in the order of the table.
        Dim stati = status.SelectAll()
        Assert.Equal({"Offen", "In Bearbeitung", "Erledigt"}, stati.Rows.Cast(Of DataRow).Where(Function(r) r("Aktiv") = True).Select(Function(r) CStr(r("Bezeichnung"))).ToArray())

        Dim nr = NeuesThema()
        Dim p As New clsPendenz
        Dim pnr = p.Add_New(nr)
        Dim liste As New clsPendenzUebersicht
        ' The second argument selects a status. The new task starts active, with status 1 and a
        ' due date of today, so status 2 finds none.
        Dim offen = liste.Get_Pendenzuebersicht(0, 1, nr)
        Assert.Equal(1, offen.Rows.Count)
        Assert.Equal(pnr, offen.Rows(0)("Pendenznr"))
        Assert.True(offen.Rows(0)("aktiv"))
        Assert.Equal(1, offen.Rows(0)("PendenzStatusNr"))
        Assert.Equal(Today, offen.Rows(0)("Termin"))
        Assert.Equal(0, liste.Get_Pendenzuebersicht(0, 2, nr).Rows.Count)
        ' A status of -1 lists every status: seeded topic 1 has three tasks, one of them with
        ' status 3.
        Assert.Equal(3, liste.Get_Pendenzuebersicht(0, -1, 1).Rows.Count)
        Assert.Equal(1, liste.Get_Pendenzuebersicht(0, 3, 1).Rows.Count)

        ' Deleting keeps the task, which is still listed under -1 but no longer active.
        p.Delete_Pendenz(pnr)
        Dim alle = liste.Get_Pendenzuebersicht(0, -1, nr)
        Assert.Equal(1, alle.Rows.Count)
        Assert.False(alle.Rows(0)("aktiv"))
    End Sub

    <Fact>
    Public Sub Development_entry_is_copied_with_its_own_sequence_deactivated_and_removed()
        TestDb.Anmelden()
        Dim nr = NeuesThema()
        Dim e As New ThemaEntwicklung
        Dim vorlage = e.Add_New(nr, "Vorlage")
        Dim datei = Path.GetTempFileName()
        File.WriteAllBytes(datei, {1, 2, 3})
        e.Save_Dokument(datei)

        ' Save_Dokument above acted on the entry that Add_New had just made. Create_Copy returns
        ' the next number after the template and leaves Neuer_Datensatz set.
        Dim kopie = e.Create_Copy(vorlage)
        Assert.True(e.Neuer_Datensatz)
        Assert.Equal(vorlage + 1, kopie)
        ' The next Add_New continues from the copy, so copies and new entries draw on one
        ' sequence.
        Assert.Equal(kopie + 1, e.Add_New(nr, "Danach"))
        Dim gelesen As New ThemaEntwicklung
        gelesen.Get_ThemaEntwicklung(kopie)
        Assert.Equal("Vorlage", gelesen.sBezeichnung.Value)
        Assert.Equal({1, 2, 3, 0}, gelesen.blobDokument.Value.Select(Function(b) CInt(b)).ToArray())

        ' Delete_themaEntwicklung hides the copy from the tree and sets bAktiv to False.
        e.Delete_themaEntwicklung(kopie)
        Dim tree As New TreeView
        e.Get_Eintraege(tree, nr)
        Assert.DoesNotContain(tree.Nodes.Cast(Of TreeNode), Function(n) n.Tag = kopie)
        gelesen.Get_ThemaEntwicklung(kopie)
        Assert.False(gelesen.bAktiv.Value)

        ' Delete then removes the copy's row entirely.
        e.Delete(kopie)
        gelesen.Get_ThemaEntwicklung(kopie)
        Assert.Equal(0, gelesen.daten.Rows.Count)
        File.Delete(datei)
    End Sub

    <Fact>
    Public Sub Communication_entry_and_variant_are_copied_saved_deactivated_and_removed()
        TestDb.Anmelden()
        Dim nr = NeuesThema()
        Dim k As New Kommunikation
        Dim knr = k.Add_New(nr, "Vorlage")
        ' The copy gets a new number but keeps the name, so the tree shows "Vorlage" twice.
        Dim kopie = k.Create_Copy(knr)
        Assert.NotEqual(knr, kopie)
        Dim tree As New TreeView
        k.Get_Eintraege(tree, nr)
        Assert.Equal({"Vorlage", "Vorlage"}, Knoten(tree.Nodes))
        ' Delete removes the copy's row, not just its active flag.
        k.Delete(kopie)
        k.Get_Eintraege(tree, nr)
        Assert.Equal(1, tree.Nodes.Count)
        k.Get_Kommunikation(kopie)
        Assert.Equal(0, k.daten.Rows.Count)

        Dim a As New Auspraegung
        Dim anr = a.Add_New(knr, "Ausprägung")
        ' The description is assigned to the variant Add_New just made and written by Save_Data.
        a.sBeschreibung = "Beschrieben"
        a.Save_Data()
        Dim gelesen As New Auspraegung
        gelesen.Get_Kommunikationauspraegung(anr)
        Assert.Equal("Beschrieben", gelesen.sBeschreibung.Value)
        Assert.Equal("Administrator System, root", gelesen.MutiererText)

        ' The copy is placed under the same communication entry, which raises that entry's variant
        ' count to 2.
        Dim akopie = a.Create_Copy(anr)
        Assert.NotEqual(anr, akopie)
        Assert.Equal(2, k.Get_Auspraegungen(knr).Rows.Count)
        a.Delete_Auspraegung(akopie)
        Assert.Equal(1, k.Get_Auspraegungen(knr).Rows.Count)
        gelesen.Get_Kommunikationauspraegung(akopie)
        Assert.False(gelesen.bAktiv.Value)
        ' Delete removes the row itself, so even the variant list that kept inactive rows out now
        ' holds none.
        a.Delete(anr)
        Assert.Equal(0, k.Get_Auspraegungen(knr).Rows.Count)
        gelesen.Get_Kommunikationauspraegung(anr)
        Assert.Equal(0, gelesen.daten.Rows.Count)
    End Sub
End Class
