Imports System.IO

''' <summary>
''' The program's own topic controls, each on a shown form and set up as frmDetail sets it up.
''' </summary>
Public Class ThemenControlsTests

    ''' <summary>
    ''' Docks the control over a new form and shows it, then pumps the message queue once so the
    ''' messages from showing it are handled before the test reads or changes the control; callers
    ''' close the returned form themselves.
    ''' </summary>
    Private Function Zeigen(ByVal ctrl As Control) As Form
        Dim f As New Form
        ctrl.Dock = DockStyle.Fill
        f.Controls.Add(ctrl)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' A number no topic, entry or variant of the seed or of another test has.
    ''' </summary>
    Private Function NeueNummer() As Integer
        ' Takes the next key of "Thema" from get_dbkey over the program's shared connection and
        ' disposes the key object at once. The tests use it as a topic number for persons and
        ' documents without creating a topic row.
        Dim k As New DB.clsMyKey_Tabelle
        k.cpMainConnectionProvider = Globals.conn
        NeueNummer = k.get_dbkey("Thema")
        k.Dispose()
    End Function

    <Fact>
    Public Sub Editor_loads_a_document_reports_a_change_and_saves_it()
        ' The random name keeps this run from meeting a file left by another run.
        ' RichTextBox.SaveFile with only a path writes RTF, the format the editor loads.
        Dim datei = Path.Combine(Path.GetTempPath(), "RTF_" & Path.GetRandomFileName() & ".rtf")
        Dim quelle As New RichTextBox
        quelle.Text = "Erster Entwurf"
        quelle.SaveFile(datei)
        Dim editor As New RTFEditor.SHURTFEditor
        ' File functions are switched off because the test loads the file itself through Document
        ' and set_Dokument.
        editor.Show_Filefunctions = False
        Dim f = Zeigen(editor)
        Dim aenderungen = 0
        Dim gespeichert As String() = Nothing
        ' Counting changes and capturing the save arguments lets the test check two things:
        ' loading raises no change, and Speichern hands over the file name and the current text.
        AddHandler editor.RTFText_Changed, Sub() aenderungen += 1
        AddHandler editor.SaveExtended_Clicked, Sub(filename, rtftext) gespeichert = {filename, rtftext}

        ' With no document, Speichern writes nothing.
        editor.tsbtnSpeichern.PerformClick()
        Assert.Null(gespeichert)
        ' Document names the file and set_Dokument loads it into rtbText. The zero count below
        ' shows that the load itself raises no RTFText_Changed.
        editor.Document = datei
        editor.set_Dokument()
        ' TrimEnd is needed because text read back from RTF can end with a line break.
        Assert.Equal("Erster Entwurf", editor.rtbText.Text.TrimEnd())
        Assert.Equal(0, aenderungen)

        ' Setting the text directly raises RTFText_Changed. Only a positive count is required, not
        ' an exact number of events.
        editor.rtbText.Text = "Zweiter Entwurf"
        Assert.True(aenderungen > 0)
        editor.tsbtnSpeichern.PerformClick()
        ' The event carries the loaded file name and the current text. Reloading the file into the
        ' source box below shows that Speichern also wrote the new text to the file itself.
        Assert.Equal({datei, editor.rtbText.Text}, gespeichert)
        Assert.Equal("Zweiter Entwurf", gespeichert(1).TrimEnd())
        quelle.LoadFile(datei)
        Assert.Equal("Zweiter Entwurf", quelle.Text.TrimEnd())
        f.Close()
    End Sub

    <Fact>
    Public Sub Persons_of_a_topic_are_listed_added_and_removed()
        TestDb.Anmelden()
        Dim themanr = NeueNummer()
        Dim personen As New ThemaPerson.ThemaPerson
        Dim f = Zeigen(personen)
        ' ThemaNr is set after the connection, employee and temp path. With a fresh number no
        ' person is linked yet, so the list starts empty.
        personen.ConnectionString = Globals.sConnectionString
        personen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        personen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        personen.ThemaNr = themanr
        personen.Show_Toolbar = True
        Assert.Empty(personen.lvPersonen.Items)

        ' The employee is picked by display name in the toolbar combo. Setting ThemaNr again
        ' re-reads the list, whose columns are surname, first name and Tgnummer.
        personen.tscbMitarbeiter.SelectedItem = "Muster Anna"
        personen.tsbtnHinzufuegen.PerformClick()
        personen.ThemaNr = themanr
        Dim person = Assert.Single(personen.lvPersonen.Items.Cast(Of ListViewItem))
        Assert.Equal({"Muster", "Anna", "amuster"}, person.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        ' A person already on the topic is dropped from the combo's choices, and removing the
        ' person puts the name back.
        Assert.DoesNotContain("Muster Anna", personen.tscbMitarbeiter.Items.Cast(Of String))

        ' Entfernen acts on the selected list item, so the item is selected first.
        person.Selected = True
        personen.tsbtnEntfernen.PerformClick()
        Assert.Empty(personen.lvPersonen.Items)
        Assert.Contains("Muster Anna", personen.tscbMitarbeiter.Items.Cast(Of String))
        f.Close()
    End Sub

    <Fact>
    Public Sub A_document_is_added_opened_to_the_temp_folder_and_deleted()
        TestDb.Anmelden()
        Dim themanr = NeueNummer()
        Dim dokumente As New ThemenDokumente.Dokumente
        Dim f = Zeigen(dokumente)
        dokumente.ConnectionString = Globals.sConnectionString
        dokumente.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        ' Doktype filters the list: a document added under type 1 is not listed while Doktype is
        ' 3.
        dokumente.Doktype = 1
        dokumente.ThemaNr = themanr
        dokumente.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        ' The array bound 20000 is inclusive, giving 20001 bytes. Seeding with the topic number
        ' makes each run's content differ while the bytes can still be compared after opening.
        Dim inhalt(20000) As Byte
        Call New Random(themanr).NextBytes(inhalt)
        Dim name = "Bericht_" & themanr & ".bin"
        Dim quelle = Path.Combine(Path.GetTempPath(), name)
        File.WriteAllBytes(quelle, inhalt)

        dokumente.Datei_Hinzufuegen(quelle)
        Dim dokument = Assert.Single(dokumente.lvDokumente.Items.Cast(Of ListViewItem))
        Assert.Equal(name, dokument.Text)
        ' Changing Doktype relists at once. Setting it back to 1 restores the item that is
        ' selected next.
        dokumente.Doktype = 3
        Assert.Empty(dokumente.lvDokumente.Items)
        dokumente.Doktype = 1

        dokumente.lvDokumente.Items(0).Selected = True
        ' Oeffnen writes the stored bytes under their file name into the program's temp folder and
        ' passes that path to xdg-open, which here is TestDb's recording script.
        dokumente.tsbtnOeffnen.PerformClick()
        Assert.Equal(inhalt, File.ReadAllBytes(Path.Combine(Globals.clsapplication.sTmp_filepath.Value, name)))
        Assert.Equal(Path.Combine(Globals.clsapplication.sTmp_filepath.Value, name), TestDb.Zuletzt_Geoeffnet())

        ' The item's Tag identifies the stored document for Dokument_Loeschen.
        dokumente.Dokument_Loeschen(dokumente.lvDokumente.Items(0).Tag)
        Assert.Empty(dokumente.lvDokumente.Items)
        f.Close()
    End Sub

    ''' <summary>
    ''' A variant control on a shown form, set up as frmDetail.Refresh_Auspraegungen does.
    ''' </summary>
    Private Function Variante(ByVal nr As Integer, ByVal kommunikationnr As Integer) As KommAuspraegung.Kommunikationsauspraegung
        ' All properties are set before Refresh_Daten loads the variant, and the control is shown
        ' only afterwards. Callers close the form through ParentForm.
        Dim ucKAuspraegung As New KommAuspraegung.Kommunikationsauspraegung
        ucKAuspraegung.KommunikationAuspraegungnr = nr
        ucKAuspraegung.Kommunikationnr = kommunikationnr
        ucKAuspraegung.ConnectionString = Globals.sConnectionString
        ucKAuspraegung.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        ucKAuspraegung.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        ucKAuspraegung.Doktype = 2
        ucKAuspraegung.Refresh_Daten()
        Zeigen(ucKAuspraegung)
        Return ucKAuspraegung
    End Function

    <Fact>
    Public Sub A_variant_loads_saves_its_text_is_renamed_discarded_and_deleted()
        ' A real topic, communication entry and variant are created, because the saved text is
        ' checked through Thema.Freitext_Suche, which returns topic numbers.
        TestDb.Anmelden()
        Dim thema As New DB.Thema
        Dim themanr = thema.Add_New()
        Dim kommunikation As New DB.Kommunikation
        Dim kommunikationnr = kommunikation.Add_New(themanr, "Medienmitteilung")
        Dim auspraegung As New DB.Auspraegung
        Dim nr = auspraegung.Add_New(kommunikationnr, "Ausprägung")
        Dim text = "Kernaussage zur Zinssenkung " & nr
        Dim erste = Variante(nr, kommunikationnr)
        Assert.Equal("Kommunikationsauspraegung", erste.Name)
        ' A fresh variant starts with empty text and no pending change.
        Assert.Equal("", erste.ShuEditor.rtbText.Text)
        Assert.False(erste.Kommunikationstext_Changed)

        erste.ShuEditor.rtbText.Text = text
        Assert.True(erste.Kommunikationstext_Changed)
        ' Save_rtfdata clears the changed flag and makes the text findable by the topic free-text
        ' search. Including the variant number in the text makes only this topic match.
        erste.Save_rtfdata()
        Assert.False(erste.Kommunikationstext_Changed)
        Assert.Equal({themanr}, thema.Freitext_Suche(text).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Themannr"))).ToArray())
        erste.ParentForm.Close()

        ' A second control for the same variant reads the saved text back from the database.
        Dim zweite = Variante(nr, kommunikationnr)
        Assert.Equal(text, zweite.ShuEditor.rtbText.Text.TrimEnd())
        zweite.ShuEditor.rtbText.Text = "Verworfener Entwurf"
        ' Discard_Changes restores the saved text and clears the changed flag.
        zweite.Discard_Changes()
        Assert.Equal(text, zweite.ShuEditor.rtbText.Text.TrimEnd())
        Assert.False(zweite.Kommunikationstext_Changed)

        ' Renaming keeps the variant active, as the reload through auspraegung confirms.
        zweite.Bezeichnung_Speichern("Für Kunden")
        auspraegung.Get_Kommunikationauspraegung(nr)
        Assert.Equal("Für Kunden", auspraegung.sBezeichnung.Value)
        Assert.True(auspraegung.bAktiv.Value)

        ' Delete is a soft delete: the row can still be read, with bAktiv set to False.
        zweite.Delete()
        auspraegung.Get_Kommunikationauspraegung(nr)
        Assert.False(auspraegung.bAktiv.Value)
        zweite.ParentForm.Close()
    End Sub
End Class
