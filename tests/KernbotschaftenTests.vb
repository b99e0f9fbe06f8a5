Imports System.IO
Imports System.Reflection
Imports CG.Controls.Grid.Container

''' <summary>
''' The key-message screens (frmKB_Presentation, frmKernbotschaft, frm_KBParam) and clsKB, on the
''' seed of db/20_kb.sql: employee root has role 1, whose parameters select the senders Bankrat
''' and Geschäftsleitung, the group Kunden and the topic groups Strategie and Finanzen.
''' </summary>
Public Class KernbotschaftenTests

    ''' <summary>
    ''' Logs in as root, shows the presentation screen and lets pending messages run, so its load
    ''' handlers have filled the tiles and grid before any assertion.
    ''' </summary>
    Private Function Oeffnen() As frmKB_Presentation
        TestDb.Anmelden()
        Dim frm As New frmKB_Presentation
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Sub Klicken(ByVal ctrl As Control)
        ' On a TextImageTile, OnClick wraps the empty arguments in a left-button MouseEventArgs
        ' before the Click handlers run.
        Ausloesen(ctrl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A control of the screen that its designer file declares Private.
    ''' </summary>
    Private Function Teil(ByVal frm As Form, ByVal name As String) As Control
        ' Find searches nested containers as well. Single fails the test if the name matches no
        ' control or more than one.
        Return frm.Controls.Find(name, True).Single()
    End Function

    Private Function Kachel(ByVal panel As Control, ByVal text As String) As TextImageTile
        ' Cast throws if the panel holds anything but tiles, and Single needs exactly one tile
        ' with that description.
        Return panel.Controls.Cast(Of TextImageTile).Single(Function(t) t.Description = text)
    End Function

    Private Function Gewaehlt(ByVal panel As Control) As String()
        ' Descriptions of the selected tiles, in the order the panel holds them.
        Return panel.Controls.Cast(Of TextImageTile).Where(Function(t) t.Selected).Select(Function(t) t.Description).ToArray()
    End Function

    ''' <summary>
    ''' The rows the grid shows, or none when the filter left it without data.
    ''' </summary>
    Private Function Zeilen(ByVal frm As frmKB_Presentation) As DataRow()
        ' With no data source the filters matched nothing, and the helper returns an empty array
        ' instead of failing.
        Dim dt As DataTable = frm.C1Truedbgrid1.DataSource
        If dt Is Nothing Then Return {}
        Return dt.Select()
    End Function

    Private Function Artikel(ByVal frm As frmKB_Presentation) As Integer()
        ' An article shows once per sender, group and topic it is linked to, so the numbers are
        ' made distinct and sorted before comparing.
        Return Zeilen(frm).Select(Function(r) CInt(r("Artikelnr"))).Distinct().OrderBy(Function(n) n).ToArray()
    End Function

    Private Function Userlog() As DataTable
        ' The whole user log, ordered by its number, so the last row is the newest entry.
        Return New DB.clsStammdaten().Get_Stammdaten("Userlog", "Userlognr")
    End Function

    <Fact>
    Public Sub Presentation_opens_from_the_main_window_with_tiles_role_selection_and_login_log()
        TestDb.Anmelden()
        ' Counting the Login rows first lets the test check for exactly one new row, whatever
        ' earlier tests logged.
        Dim logins = Userlog().Select("Action = 'Login'").Length
        Dim main As New frmMain
        main.Show()
        ' The menu item opens the screen as an MDI child of the main window; Assert.Single then
        ' requires that it is the only child.
        main.mnuKernbotschaften.PerformClick()
        Application.DoEvents()
        Dim frm = Assert.IsType(Of frmKB_Presentation)(Assert.Single(main.MdiChildren))

        ' The expected arrays are in alphabetical order and Assert.Equal compares sequences item
        ' by item, so the tiles must be laid out sorted.
        Assert.Equal({"Bankrat", "Geschäftsleitung", "Kommunikation"}, Teil(frm, "TileFlowStackAbsender").Controls.Cast(Of TextImageTile).Select(Function(t) t.Description))
        Assert.Equal({"Kunden", "Medien", "Mitarbeitende", "Politik"}, Teil(frm, "TileFlowLayoutAnspruchsgruppe").Controls.Cast(Of TextImageTile).Select(Function(t) t.Description))
        Assert.Equal({"Finanzen", "Produkte", "Strategie"}, Teil(frm, "TileFlowLayoutThemengruppe").Controls.Cast(Of TextImageTile).Select(Function(t) t.Description))
        ' The preselected tiles are those in role 1's parameters from the seed.
        Assert.Equal({"Bankrat", "Geschäftsleitung"}, Gewaehlt(Teil(frm, "TileFlowStackAbsender")))
        Assert.Equal({"Kunden"}, Gewaehlt(Teil(frm, "TileFlowLayoutAnspruchsgruppe")))
        Assert.Equal({"Finanzen", "Strategie"}, Gewaehlt(Teil(frm, "TileFlowLayoutThemengruppe")))

        Dim tile = Kachel(Teil(frm, "TileFlowStackAbsender"), "Bankrat")
        ' The tile's colour, width and font size are set by the screen when it builds the tiles.
        Assert.Equal(ColorTranslator.FromHtml("#1F4E79"), tile.BackColorFrom)
        Assert.Equal(140, tile.Width)
        Assert.Equal(9.75F, tile.Font.Size)
        Assert.Equal("Aktive Botschaften", frm.TileNurAktiv.Description)

        ' Role 1 may see the senders and the admin panel.
        Assert.True(Teil(frm, "tilePanelApps").Visible)
        ' The admin panel shows for role 1 as well.
        Assert.True(frm.PnlAdmin.Visible)
        ' Opening the screen writes exactly one Login row to the user log.
        Assert.Equal(logins + 1, Userlog().Select("Action = 'Login'").Length)
        main.Close()
    End Sub

    <Fact>
    Public Sub Reader_role_sees_no_senders_and_no_admin_menus()
        ' Logs in as the reader. The Finally block logs back in as root even when an assertion
        ' fails, so later tests keep the role they assume.
        Assert.True(Start.Anmelden("amuster"))
        Try
            Dim frm As New frmKB_Presentation
            frm.Show()
            Application.DoEvents()
            Assert.False(Teil(frm, "tilePanelApps").Visible)
            Assert.False(frm.PnlAdmin.Visible)
            Dim e As New System.ComponentModel.CancelEventArgs
            ' The Opening handler is private, so it is reached by reflection. A set Cancel means
            ' the context menu never opens for this role.
            frm.GetType().GetMethod("ctxMenuEinträge_Opening", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {frm.ctxMenuEinträge, e})
            Assert.True(e.Cancel)
            frm.Close()
        Finally
            Assert.True(Start.Anmelden("root"))
        End Try
        ' The role asked for is that of the employee passed, not of the one logged in.
        Assert.Equal(2, New clsKB().Get_CurrentRolle(2))
    End Sub

    <Fact>
    Public Sub Tiles_and_status_filters_narrow_the_grouped_grid()
        Dim frm = Oeffnen()
        ' Role selection, only active, only valid: articles 1 and 2, never inactive 4.
        Assert.Equal({1, 2}, Artikel(frm))
        ' Each shown row belongs to a preselected tile: sender 1 or 2, group 1, topic 1 or 2.
        Assert.All(Zeilen(frm), Sub(r)
                                    Assert.Contains(CInt(r("Absendernr")), {1, 2})
                                    Assert.Equal(1, CInt(r("Anspruchgruppenr")))
                                    Assert.Contains(CInt(r("Themengruppenr")), {1, 2})
                                End Sub)
        ' In GroupBy view the grid adds group header rows, so it has more rows than its data
        ' table.
        Assert.Equal(C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy, frm.C1Truedbgrid1.DataView)
        Assert.True(frm.C1Truedbgrid1.Rows.Count > Zeilen(frm).Length)

        ' Clicking an unselected group tile adds that group to the selection, bringing in article
        ' 7 next to 1 and 2.
        Klicken(Kachel(Teil(frm, "TileFlowLayoutAnspruchsgruppe"), "Mitarbeitende"))
        Assert.Equal({1, 2, 7}, Artikel(frm))

        ' All tiles: expired 5 and future 6 stay out while "only valid" is on, open-ended 8 is in.
        Klicken(frm.TextImageTile1)
        ' Only articles up to 8 are compared, so articles added by other tests do not change the
        ' result.
        Assert.Equal({1, 2, 3, 7, 8}, Artikel(frm).Where(Function(n) n <= 8))
        ' Clearing "only active" brings in the inactive article 4.
        frm.cbboxNurAktive.Checked = False
        Assert.Contains(4, Artikel(frm))
        ' Clearing "only valid" brings in the expired article 5 and the future article 6.
        frm.cbboxNurGueltige.Checked = False
        Assert.Equal({1, 2, 3, 4, 5, 6, 7, 8}, Artikel(frm).Where(Function(n) n <= 8))

        Klicken(frm.TileNurAktiv)
        ' After the first click, every row shown has Aktiv_Reaktiv set.
        Assert.All(Zeilen(frm), Sub(r) Assert.True(r("Aktiv_Reaktiv")))
        Klicken(frm.TileReaktiveBotschaften)
        ' After the reactive tile is clicked, article 2 is among the rows again.
        Assert.Contains(2, Artikel(frm))
        Klicken(frm.TileNurAktiv)
        ' A second click on the same tile leaves only rows with Aktiv_Reaktiv cleared, article 7
        ' among them.
        Assert.All(Zeilen(frm), Sub(r) Assert.False(r("Aktiv_Reaktiv")))
        Assert.Contains(7, Artikel(frm))

        Klicken(frm.TextImageTile2)
        ' TextImageTile2 leaves no tile selected, and the grid has no rows.
        Assert.Empty(Zeilen(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Search_matches_quotes_and_percent_literally()
        Dim frm = Oeffnen()
        ' Every tile is selected first, so the search runs over all articles the status filters
        ' let through.
        Klicken(frm.TextImageTile1)
        Dim alle = Zeilen(frm).Length

        ' Quotes and a percent sign must be matched as typed; only article 8 contains this text.
        ' Enter in the search box starts the search.
        frm.txtsuche.Text = "'Start': 1.5%"
        Ausloesen(frm.txtsuche, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({8}, Artikel(frm))

        ' A lone % would match every row if it acted as a LIKE wildcard. Here it finds only
        ' article 8, so it is searched for literally.
        frm.txtsuche.Text = "%"
        frm.btnSuche.PerformClick()
        Assert.Equal({8}, Artikel(frm))

        ' Escape empties the search box and brings back every row that was shown before the
        ' search.
        Ausloesen(frm.txtsuche, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.Equal("", frm.txtsuche.Text)
        Assert.Equal(alle, Zeilen(frm).Length)

        frm.txtsuche.Text = "Jahresergebnis"
        frm.btnSuche.PerformClick()
        Assert.Equal({2}, Artikel(frm))
        ' The clear button restores the full row set just as Escape does.
        frm.btnDelSuche.PerformClick()
        Assert.Equal(alle, Zeilen(frm).Length)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Report_log_names_the_selected_tiles()
        Dim frm = Oeffnen()
        ' Details name the selected tiles per panel, joined by " / ", with one line per panel.
        frm.Insert_Report_log("Report")
        Dim log = Userlog()
        Dim zeile = log.Rows(log.Rows.Count - 1)
        Assert.Equal("Report", zeile("Action"))
        Assert.Equal("Absender: Bankrat / Geschäftsleitung" & vbNewLine & "Anspruchsgruppe: Kunden" & vbNewLine & "Themengruppe: Finanzen / Strategie", zeile("Details"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Excel_export_writes_the_shown_rows_to_an_xlsx_in_the_temp_folder()
        Dim frm = Oeffnen()
        ' The temp folder comes from the application settings. The .xlsx files already there are
        ' listed, so the export's file is the only new one.
        Dim temp = Globals.clsapplication.sTmp_filepath.Value
        Dim vorher = Directory.GetFiles(temp, "*.xlsx")
        Klicken(frm.TileExcel)

        Dim datei = Assert.Single(Directory.GetFiles(temp, "*.xlsx").Except(vorher))
        Assert.Equal(datei, TestDb.Zuletzt_Geoeffnet())
        Using doc = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Open(datei, False)
            ' Collects every Text element of the single worksheet.
            Dim texte = doc.WorkbookPart.WorksheetParts.Single().Worksheet.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Text)().Select(Function(t) t.Text).ToList()
            Assert.Contains("Das Jahresergebnis liegt über dem Vorjahr.", texte)
            ' Text from an article the filters hide must not be exported, so only the shown rows
            ' go into the file.
            Assert.DoesNotContain("Die Löhne steigen im Rahmen der Teuerung.", texte)
        End Using
        ' The newest log row, taken by sorting on Userlognr descending, records the export.
        Assert.Equal("Excel", Userlog().Select("", "Userlognr DESC")(0)("Action"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub New_article_is_saved_with_its_links_and_edited_again()
        TestDb.Anmelden()
        ' Number 0 with True creates a new article row straight away (the next test finds it
        ' before the form is shown), and Artikelnr holds its number.
        Dim frm As New frmKernbotschaft(0, True)
        Dim nr = frm.Artikelnr
        frm.Show()
        ' Showing the form alone does not count as a change; switching the radio button does.
        Assert.False(Feld(frm, "FormDataChanged"))
        frm.rbReaktiveBotschaft.Checked = True
        Assert.True(Feld(frm, "FormDataChanged"))
        frm.txtTitel.Text = "Test " & nr
        frm.txtArtikel.Text = "Testbotschaft " & nr
        ' Items are found by their text; IndexOf gives -1 for a missing one, and SetItemChecked
        ' then throws.
        frm.clbAbsender.SetItemChecked(frm.clbAbsender.Items.IndexOf("Kommunikation"), True)
        frm.clbAnspruchsgruppe.SetItemChecked(frm.clbAnspruchsgruppe.Items.IndexOf("Medien"), True)
        frm.clbThemengruppe.SetItemChecked(frm.clbThemengruppe.Items.IndexOf("Produkte"), True)
        frm.TSBtnSave.PerformClick()
        frm.Close()

        ' SelectAll returns one row per link, and the article has one sender, one group and one
        ' topic, so there is a single row.
        Dim zeile = Assert.Single(New DB.clsKB().SelectAll.Select("Artikelnr = " & nr))
        Assert.Equal("Kommunikation/Medien/Produkte/Testbotschaft " & nr, String.Join("/", zeile("Absender"), zeile("Anspruchsgruppe"), zeile("Themengruppe"), zeile("Artikel")))
        ' Aktiv_Reaktiv is cleared because the reactive radio button was chosen.
        Assert.False(zeile("Aktiv_Reaktiv"))

        ' Edited: the sender is swapped, the old link is deactivated. Ticks count as changes; a
        ' partly typed date leaves the picker as it is.
        frm = New frmKernbotschaft(nr, False)
        frm.Show()
        Assert.Equal("Test " & nr, frm.txtTitel.Text)
        Assert.Equal({"Kommunikation"}, frm.clbAbsender.CheckedItems.Cast(Of String))
        Assert.False(Feld(frm, "FormDataChanged"))
        frm.clbAbsender.SetItemChecked(frm.clbAbsender.Items.IndexOf("Kommunikation"), False)
        Assert.True(Feld(frm, "FormDataChanged"))
        ' Typing only "1" into the date text box and then entering the picker must leave the
        ' picker's value unchanged.
        Dim ab = frm.dtGueltigAb.Value
        frm.txtGueltigab.Text = "1"
        Ausloesen(frm.dtGueltigAb, "OnEnter", EventArgs.Empty)
        Assert.Equal(ab, frm.dtGueltigAb.Value)
        frm.clbAbsender.SetItemChecked(frm.clbAbsender.Items.IndexOf("Bankrat"), True)
        frm.TSBtnSave.PerformClick()
        frm.Close()
        ' Only the Bankrat link is still active after saving, so SelectAll gives one row for the
        ' article.
        zeile = Assert.Single(New DB.clsKB().SelectAll.Select("Artikelnr = " & nr))
        Assert.Equal("Bankrat", zeile("Absender"))
    End Sub

    <Fact>
    Public Sub New_article_closed_without_saving_is_removed()
        TestDb.Anmelden()
        ' The number comes from constructing the form, and the article row exists before the form
        ' is shown.
        Dim frm As New frmKernbotschaft(0, True)
        Dim artikel As New db.clsKB_Artikel
        artikel.iArtikelnr = frm.Artikelnr
        Assert.Equal(1, artikel.SelectOne().Rows.Count)
        frm.Show()
        ' Closing without saving deletes the row created for the new article.
        frm.Close()
        Assert.Equal(0, artikel.SelectOne().Rows.Count)
    End Sub

    <Fact>
    Public Sub Unlinked_relation_is_reactivated()
        TestDb.Anmelden()
        Dim kb As New clsKB
        Dim nr = kb.Add_New()
        ' Sender 3 is linked with 1 in the third argument and unlinked with 0, after which the
        ' sender list is empty.
        kb.Update_Beziehungen(nr, 3, 1, 1, 1)
        kb.Update_Beziehungen(nr, 3, 0, 1, 1)
        kb.Get_Beziehungen(nr)
        Assert.Empty(kb.Absender_Artikel.Rows)
        ' Linking again brings back exactly one row for sender 3. Delete then removes the test
        ' article.
        kb.Update_Beziehungen(nr, 3, 1, 1, 1)
        kb.Get_Beziehungen(nr)
        Assert.Equal(3, CInt(Assert.Single(kb.Absender_Artikel.Select())("Absendernr")))
        kb.Delete(nr)
    End Sub

    <Fact>
    Public Sub Role_parameters_are_ticked_saved_and_shown_again()
        TestDb.Anmelden()
        Dim frm As New frm_KBParam
        frm.Show()
        ' Without a role picked, nothing is saved.
        frm.BtnSpeichern.PerformClick()
        ' Picking a role ticks the lists from its saved parameters.
        frm.LBRolle.SelectedItem = "Administrator"
        Assert.Equal({"Bankrat", "Geschäftsleitung"}, frm.clbAbsender.CheckedItems.Cast(Of String))
        Assert.Equal({"Kunden"}, frm.clbAnspruchsgruppe.CheckedItems.Cast(Of String))

        frm.LBRolle.SelectedItem = "Leser"
        Assert.Empty(frm.clbAbsender.CheckedItems)
        frm.clbAbsender.SetItemChecked(frm.clbAbsender.Items.IndexOf("Kommunikation"), True)
        frm.clbAnspruchsgruppe.SetItemChecked(frm.clbAnspruchsgruppe.Items.IndexOf("Medien"), True)
        frm.clbThemengruppe.SetItemChecked(frm.clbThemengruppe.Items.IndexOf("Produkte"), True)
        frm.BtnSpeichern.PerformClick()

        ' Switching to another role and back reloads the lists, which shows the saved values.
        frm.LBRolle.SelectedItem = "Administrator"
        frm.LBRolle.SelectedItem = "Leser"
        Assert.Equal({"Kommunikation"}, frm.clbAbsender.CheckedItems.Cast(Of String))
        Assert.Equal({"Medien"}, frm.clbAnspruchsgruppe.CheckedItems.Cast(Of String))
        Assert.Equal({"Produkte"}, frm.clbThemengruppe.CheckedItems.Cast(Of String))

        ' A list left empty keeps the role's other lists.
        frm.clbAbsender.SetItemChecked(frm.clbAbsender.Items.IndexOf("Kommunikation"), False)
        frm.BtnSpeichern.PerformClick()
        frm.LBRolle.SelectedItem = "Administrator"
        frm.LBRolle.SelectedItem = "Leser"
        Assert.Empty(frm.clbAbsender.CheckedItems)
        Assert.Equal({"Medien"}, frm.clbAnspruchsgruppe.CheckedItems.Cast(Of String))
        Assert.Equal({"Produkte"}, frm.clbThemengruppe.CheckedItems.Cast(Of String))
        frm.Close()

        Dim kb As New clsKB
        kb.Get_Stammdaten()
        ' The parameter string reads R:role@A:senders@B:groups@C:topics; role 2 now has no
        ' senders, group 3 and topic 3.
        Assert.Equal("R:2@A:@B:3@C:3", kb.Get_Parameter(kb.Check_Rollenparameter(2)))
        ' Role 0 has no parameter row, so its key is 0.
        Assert.Equal(0, kb.Check_Rollenparameter(0))
    End Sub

    <Fact>
    Public Sub Senders_are_hidden_and_shown_from_the_context_menu()
        Dim frm = Oeffnen()
        frm.AbsenderAusblendenToolStripMenuItem.PerformClick()
        Assert.False(Teil(frm, "tilePanelApps").Visible)
        Assert.Empty(Gewaehlt(Teil(frm, "TileFlowStackAbsender")).Except({"Bankrat", "Geschäftsleitung", "Kommunikation"}))
        Assert.Equal(3, Gewaehlt(Teil(frm, "TileFlowStackAbsender")).Length)
        Dim ohne As DataTable = frm.C1Truedbgrid1.DataSource
        Assert.False(ohne.Columns.Contains("Absender"))
        ' Article 1 comes from Bankrat and Geschäftsleitung but now shows once per group.
        Assert.Single(ohne.Select("Artikelnr = 1 AND Anspruchgruppenr = 1 AND Themengruppenr = 1"))

        frm.AbsenderAnzeigenToolStripMenuItem.PerformClick()
        Assert.True(Teil(frm, "tilePanelApps").Visible)
        Assert.Equal(2, Zeilen(frm).Count(Function(r) r("Artikelnr") = 1 AndAlso r("Anspruchgruppenr") = 1))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Userlog_row_is_written()
        TestDb.Anmelden()
        Dim name = "test-" & Guid.NewGuid().ToString("N")
        Call New clsKB().Insert_userlog(name, "Test", "Einzelheiten")
        Dim zeile = Assert.Single(Userlog().Select("Username = '" & name & "'"))
        Assert.Equal("Test/Einzelheiten", zeile("Action") & "/" & zeile("Details"))
    End Sub

    <Fact>
    Public Sub Role_parameter_is_inserted_with_key_0_and_updated_with_its_key()
        TestDb.Anmelden()
        Dim kb As New clsKB
        ' Role 90011's row comes first but is not role 9001's.
        kb.Save_Rollenparameter(0, "R:90011@A:7@B:7@C:7")
        kb.Get_Stammdaten()
        ' The role number must match exactly; R:90011 begins with R:9001 but does not count as
        ' role 9001.
        Assert.Equal(0, kb.Check_Rollenparameter(9001))
        ' Key 0 inserts a new parameter row for the role.
        kb.Save_Rollenparameter(0, "R:9001@A:1@B:2@C:3")
        kb.Get_Stammdaten()
        Dim key = kb.Check_Rollenparameter(9001)
        Assert.NotEqual(0, key)
        Dim a As New Collection, b As New Collection, c As New Collection
        ' Get_Rollenparameter fills the three collections, and VB collections start at index 1.
        kb.Get_Rollenparameter(9001, a, b, c)
        Assert.Equal("1/2/3", a(1) & "/" & b(1) & "/" & c(1))

        ' Saving with the existing key updates that row and keeps its key. Entries within a list
        ' are separated by ";", so "2;3" gives two senders.
        kb.Save_Rollenparameter(key, "R:9001@A:2;3@B:4@C:1")
        kb.Get_Stammdaten()
        Assert.Equal(key, kb.Check_Rollenparameter(9001))
        kb.Get_Rollenparameter(9001, a, b, c)
        Assert.Equal({"2", "3"}, a.Cast(Of String))
        Assert.Equal("4/1", b(1) & "/" & c(1))
    End Sub

    <Fact>
    Public Sub Copy_soft_delete_and_groups_used_by_a_sender()
        TestDb.Anmelden()
        Dim kb As New clsKB
        ' Create_Copy(1) copies article 1 with its title and active flag and marks the record as
        ' new.
        Dim nr = kb.Create_Copy(1)
        Assert.True(kb.Neuer_Datensatz)
        Dim kopie As New clsKB
        kopie.Get_Artikel(nr)
        Assert.Equal("Strategie 2030", kopie.sBezeichnung.Value)
        Assert.True(kopie.bAktiv.Value)

        ' Delete_Artikel clears the active flag and the new-record mark; Delete then removes the
        ' test copy from the table.
        kb.Delete_Artikel(nr)
        Assert.False(kb.Neuer_Datensatz)
        kopie.Get_Artikel(nr)
        Assert.False(kopie.bAktiv.Value)
        kb.Delete(nr)

        Dim daten = New DB.clsKB().SelectAll.Select("Absender = 'Bankrat'")
        ' The groups active for Bankrat must be exactly the distinct groups of its rows in
        ' SelectAll.
        kb.Get_Active_Anspruchsgruppe("Bankrat")
        Assert.Equal(daten.Select(Function(r) CInt(r("Anspruchgruppenr"))).Distinct().OrderBy(Function(n) n),
                     kb.Anspruchsgruppe.Select().Select(Function(r) CInt(r("Anspruchgruppenr"))).OrderBy(Function(n) n))
        ' Topic groups are compared by name, in sorted order.
        kb.Get_Active_Themengruppen("Bankrat")
        Assert.Equal(daten.Select(Function(r) CStr(r("Themengruppe"))).Distinct().OrderBy(Function(s) s),
                     kb.Themengruppe.Select().Select(Function(r) CStr(r("Bezeichnung"))))
    End Sub

    <Fact>
    Public Sub Login_log_refresh_view_and_suchen_of_the_presentation()
        Dim frm = Oeffnen()
        Dim name = "test-" & Guid.NewGuid().ToString("N")
        ' Login_log writes a Login row under the name passed. The unique name lets Assert.Single
        ' find it.
        frm.Login_log(name)
        Assert.Equal("Login", Assert.Single(Userlog().Select("Username = '" & name & "'"))("Action"))

        Dim vorher = Artikel(frm)
        ' Refreshing reloads the grid without changing the articles shown or the tile selection.
        frm.refresh_view()
        Assert.Equal(vorher, Artikel(frm))
        Assert.Equal({"Kunden"}, Gewaehlt(Teil(frm, "TileFlowLayoutAnspruchsgruppe")))

        ' suchen searches all articles, past the tiles and the "only valid" filter.
        frm.txtsuche.Text = "Frühling"
        frm.suchen()
        ' "Frühling" occurs only in the expired article 5 and the future article 6.
        Assert.Equal({5, 6}, Artikel(frm))
        frm.Close()
    End Sub
End Class
