' Runs the detail form's commands for communication entries and their variant tabs, the category
' pickers, the printing and export of tasks, and the renaming of development entries. Selecting a
' communication node rebuilds the tab control with one page per variant row, each holding a docked
' variant control. Adding, deleting or renaming entries or variants writes through the DB objects
' and then rebuilds through Refresh_Auspraegungen or Refresh_Kommunikation. Before tabs are
' rebuilt or a development entry is renamed, check_text_changes offers to save unsaved edits so
' they are not dropped. Several toolbar buttons simply forward to the matching menu handlers.
Imports Themenmanagement.Utils

Imports Themenmanagement.DB
Imports Themenmanagement.QUAVAREL
Imports Themenmanagement.UI


Partial Public Class frmDetail
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reuses the toolbar's task-delete logic, passing on the menu's own sender and arguments.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LöschenToolStripMenuItem.Click
        tsbtnDeletePendenz_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Every new selection in the communication tree rebuilds the variant tabs for that node.
    ''' </summary>
    Private Sub TreeKommunikation_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeKommunikation.AfterSelect
        Refresh_Auspraegungen()

    End Sub
    ''' <summary>
    ''' Rebuilds all variant tabs from scratch for the selected communication node, in the order of
    ''' the returned rows. One page is added per row, titled by Bezeichnung. Callers rely on this
    ''' order: adding a variant selects the last tab as the new one.
    ''' </summary>
    Sub Refresh_Auspraegungen()
        Dim dt As New DataTable
        ' Must run before the pages are cleared, or pending edits in the controls about to be
        ' removed would be lost without a prompt.
        check_text_changes()

        ToolStripProgressBar1.Visible = True
        ' Layout stays suspended while pages are added and is resumed only after the loop,
        ' together with resetting the cursor and hiding the progress bar.
        TabControlKommunikation.SuspendLayout()
        Me.Cursor = Cursors.WaitCursor

        ' Under Mono, clearing pages that hold the focus moves it into the emptied tab control.
        TabControlKommunikation.Focus()
        TabControlKommunikation.TabPages.Clear()
        ' Assumes a node is selected; its Tag is passed on as the communication key.
        dt = Kommunikation.Get_Auspraegungen(TreeKommunikation.SelectedNode.Tag)
        ' The bar's maximum equals the row count and each row adds one, so it ends full. With zero
        ' rows the maximum is 0 and no page is created.
        ToolStripProgressBar1.Maximum = dt.Rows.Count
        ToolStripProgressBar1.Value = 0
        For Each dr As DataRow In dt.Rows
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Value + 1
            ' Add(String) creates a page with that caption; the control below is placed on the
            ' last page, which is the one just added.
            TabControlKommunikation.TabPages.Add(dr("Bezeichnung"))
            Dim ucKAuspraegung As New KommAuspraegung.Kommunikationsauspraegung
            ucKAuspraegung.KommunikationAuspraegungnr = dr("KommunikationAuspraegungNr")
            ucKAuspraegung.Kommunikationnr = dr("Kommunikationnr")
            ucKAuspraegung.ConnectionString = sConnectionString
            ucKAuspraegung.TempFilePath = clsapplication.sTmp_filepath.Value
            ucKAuspraegung.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
            ucKAuspraegung.Doktype = 2
            ' Called only after every property above is set, so the control loads using this row's
            ' keys and settings.
            ucKAuspraegung.Refresh_Daten()
            ucKAuspraegung.Dock = DockStyle.Fill
            TabControlKommunikation.TabPages(TabControlKommunikation.TabPages.Count - 1).Controls.Add(ucKAuspraegung)
        Next

        TabControlKommunikation.ResumeLayout()
        Me.Cursor = Cursors.Default
        ToolStripProgressBar1.Visible = False

    End Sub


    Private Sub EintragLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EintragLöschenToolStripMenuItem.Click

    End Sub


    ''' <summary>
    ''' An empty answer, which InputBox also returns on Cancel, adds nothing. Otherwise the variant
    ''' is attached to the selected communication, the tabs are rebuilt and the last one selected.
    ''' The DB object is disposed on both paths.
    ''' </summary>
    Private Sub NeueAusprägungToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueAusprägungToolStripMenuItem1.Click

        Dim Auspraegung As New DB.Auspraegung
        Dim sBez As String

        sBez = InputBox("Bezeichnung", "Bezeichnung Kommunikation-Ausprägung", "")
        If sBez <> "" Then
            Auspraegung.Add_New(TreeKommunikation.SelectedNode.Tag, sBez)
            Refresh_Auspraegungen()
            TabControlKommunikation.SelectTab(TabControlKommunikation.TabCount - 1)
        End If

        Auspraegung.Dispose()
    End Sub

    Private Sub AusprägungLöschenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AusprägungLöschenToolStripMenuItem1.Click
        Dim KAuspraegung As KommAuspraegung.Kommunikationsauspraegung
        ' Without a variant page there is nothing to delete and nothing is asked.
        If TabControlKommunikation.SelectedTab IsNot Nothing AndAlso msg.Show_MessageYesNoCancel(MyMessage.Message_IDs.DeleteItem) = Microsoft.VisualBasic.MsgBoxResult.Yes Then

            ' The variant control is taken as the page's first child, which Refresh_Auspraegungen
            ' adds as the only control on each page.
            KAuspraegung = TabControlKommunikation.SelectedTab.Controls(0)
            KAuspraegung.Delete()
            Refresh_Auspraegungen()
        End If


    End Sub

    Private Sub UmbenennenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UmbenennenToolStripMenuItem.Click
        Dim KAuspraegung As KommAuspraegung.Kommunikationsauspraegung
        Dim s As String

        ' Change_Description returns the new name; an empty result leaves the tab caption
        ' unchanged.
        KAuspraegung = TabControlKommunikation.SelectedTab.Controls(0)
        s = KAuspraegung.Change_Description
        If s <> "" Then TabControlKommunikation.SelectedTab.Text = s

    End Sub

    ''' <summary>
    ''' Creates a communication entry under the current topic and immediately gives it one default
    ''' variant, so the entry already has a tab. The tree is then reloaded with the new entry
    ''' number.
    ''' </summary>
    Private Sub NeuerEintragToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuerEintragToolStripMenuItem1.Click
        Dim Bez As String
        Dim Kommunikation As DB.Kommunikation
        Dim Auspraegung As DB.Auspraegung
        Dim iKommuNr As Integer
        Bez = InputBox("Bezeichnung", "Bezeichnung Kommuikationseintrag", "")
        If Bez <> "" Then
            Kommunikation = New DB.Kommunikation

            iKommuNr = Kommunikation.Add_New(thema.iThemanNr.Value, Bez)

            Auspraegung = New DB.Auspraegung
            Auspraegung.Add_New(iKommuNr, "Ausprägung")
            Refresh_Kommunikation(iKommuNr)
        End If
    End Sub

    Private Sub EintragLöschenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EintragLöschenToolStripMenuItem1.Click
        ' After deletion Refresh_Kommunikation gets 0, while the add and rename handlers pass an
        ' existing entry number.
        If msg.Show_MessageYesNoCancel(MyMessage.Message_IDs.DeleteItem) = Microsoft.VisualBasic.MsgBoxResult.Yes Then
            Kommunikation.Delete_Kommunikation(TreeKommunikation.SelectedNode.Tag)
            Refresh_Kommunikation(0)
        End If

    End Sub

    Private Sub UmbenennenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UmbenennenToolStripMenuItem1.Click
        Dim s As String
        ' Unlike the development rename below, the prompt starts empty, and an empty answer
        ' changes nothing.
        s = InputBox("Neue Bezeichnung", "Bezeichnung Kommuikationseintrag", "")
        If s <> "" Then


            ' Loads the record for the selected node before changing its name, so Save_Data writes
            ' that entry.
            Kommunikation.Get_Kommunikation(TreeKommunikation.SelectedNode.Tag)
            Kommunikation.sBezeichnung = s
            Kommunikation.Save_Data()
            Refresh_Kommunikation(TreeKommunikation.SelectedNode.Tag)
        End If


    End Sub

    ''' <summary>
    ''' Add_New returns the key of the new topic. It is stored as the current topic before Get_Data
    ''' loads it.
    ''' </summary>
    Sub Create_New()
        Aktuelles_Thema = thema.Add_New
        Get_Data(Aktuelles_Thema)
    End Sub

    Private Sub PnlSHUEditor_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlSHUEditor.Resize
        ' The editor takes two thirds of the panel. For example, a width of 500 gives 500 / 3 * 2
        ' = 333.33, which is rounded to 333 when stored as an integer width.
        ShuEditorEntwicklung.Width = PnlSHUEditor.Width / 3 * 2
    End Sub

    ''' <summary>
    ''' Both toolbar buttons delegate to the menu handlers, so the prompts and refresh steps are
    ''' shared.
    ''' </summary>
    Private Sub tsbtnKommunkationNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnKommunkationNeu.Click
        NeuerEintragToolStripMenuItem1_Click(sender, e)
    End Sub

    Private Sub tsbtnKommunikationDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnKommunikationDelete.Click
        EintragLöschenToolStripMenuItem1_Click(sender, e)
    End Sub

    Private Sub tsbtnDeleteEintrag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnDeleteEintrag.Click

    End Sub

    Private Sub btnKategorieauswahl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKategorieauswahl.Click
        Dim frmSelect As frmTreeselect
        ' Opens the single-select tree dialog at the mouse position. Only on OK is the chosen
        ' value written to the category combo box.
        frmSelect = New frmTreeselect("OESelectSingle")
        frmSelect.StartPosition = FormStartPosition.Manual
        frmSelect.Location = Cursor.Position
        frmSelect.ShowDialog()
        If frmSelect.DialogResult = Windows.Forms.DialogResult.OK Then
            cbboxKategorie.SelectedValue = frmSelect.SelectedValues

        End If
        frmSelect.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmSelect As frmTreeselect
        ' Multi-select: on OK every check is cleared, then each list item whose text equals a
        ' chosen text is checked. For example, with items A, B, C and A and C chosen, indexes 0
        ' and 2 end up checked. Chosen texts not in the list are ignored, and on Cancel the checks
        ' stay as they were.
        frmSelect = New frmTreeselect("OESelectMulti")
        frmSelect.StartPosition = FormStartPosition.Manual
        frmSelect.Location = Cursor.Position
        frmSelect.ShowDialog()
        If frmSelect.DialogResult = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To clbNebenkategorien.Items.Count - 1
                clbNebenkategorien.SetItemChecked(i, False)
            Next
            ' ncoltext is read from index 1 to Count, as a one-based collection.
            For n As Integer = 1 To frmSelect.ncoltext.Count

                For i As Integer = 0 To clbNebenkategorien.Items.Count - 1
                    If clbNebenkategorien.Items(i) = frmSelect.ncoltext(n) Then

                        clbNebenkategorien.SetItemChecked(i, True)
                    End If
                Next
            Next
        End If
        frmSelect.Dispose()

    End Sub

    Private Sub tsbtnPrintPendenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPrintPendenz.Click
        Dim myFooterFont As New Font("Arial", 12, FontStyle.Bold)
        Dim myHeaderFont As New Font("Arial", 12, FontStyle.Regular)

        ' Prints the task grid in landscape with 20-unit top and bottom margins. The bold font
        ' goes to the page header style. The footer uses the grid's page-number placeholders plus
        ' the time of printing.
        With C1Pendenzen.PrintInfo
            .PageHeaderStyle.Font = myFooterFont
            .PageSettings.Margins.Bottom = 20
            .PageSettings.Margins.Top = 20

            .PageSettings.Landscape = True
            .PageFooter = "Seite \p von \P" & vbLf & "Druckdatum " & Now()

            .PageHeader = "Pendenzen"
            .ShowProgressForm = True
            .UseGridColors = True
            .RepeatColumnHeaders = True
            .VarRowHeight = C1.Win.C1TrueDBGrid.PrintInfo.RowHeightEnum.StretchToFit
            .WrapText = C1.Win.C1TrueDBGrid.PrintInfo.WrapTextEnum.Wrap
            .PageBreak = C1.Win.C1TrueDBGrid.PrintInfo.PageBreaksEnum.FitIntoArea
            .FillAreaWidth = C1.Win.C1TrueDBGrid.PrintInfo.FillEmptyEnum.ExtendAll
            .PrintPreview()
        End With
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' The tasks as shown go to a new file in the temp path, which is then opened.
        Dim path As String = clsapplication.sTmp_filepath.Value & "\" & IO.Path.GetRandomFileName & ".xlsx"
        C1Pendenzen.ExportTo(path)
        Datei_Oeffnen(path)
    End Sub



    Private Sub evh_Pendenz_Closed() Handles evh.Pendenz_Closed
        ' A closed detail form still gets the event.
        If Not IsDisposed Then Refresh_Uebersicht()
    End Sub
    ''' <summary>
    ''' First handles the development editor: Yes saves and No only clears the flag, so the same
    ''' text is not asked about again. Then each variant control on every tab with changed text is
    ''' either saved or has its changes discarded.
    ''' </summary>
    Sub check_text_changes()
        Dim ctrl As Control
        Dim cp As KommAuspraegung.Kommunikationsauspraegung
        Dim Save As MsgBoxResult

        If Entwicklungstext_Changed = True Then
            Save = MsgBox("Text im Entwicklungsbereich wurde geändert. Wollen Sie diesen speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If Save = MsgBoxResult.No Then
                Entwicklungstext_Changed = False
            Else
                ShuEditorEntwicklung.Save_Extended()
                Entwicklungstext_Changed = False
            End If

        End If

        For Each tabp As TabPage In TabControlKommunikation.TabPages

            For Each ctrl In tabp.Controls
                ' Controls are matched by their Name before the cast, so only a control with
                ' exactly this name is treated as a variant control.
                If ctrl.Name = "Kommunikationsauspraegung" Then
                    cp = ctrl
                    If cp.Kommunikationstext_Changed Then
                        Save = MsgBox("Text der Kommunikationsausprägung wurde geändert. Wollen Sie diesen speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                        If Save = MsgBoxResult.Yes Then
                            cp.Save_rtfdata()
                        Else
                            cp.Discard_Changes()
                        End If
                    End If

                End If
            Next
        Next


    End Sub

    ''' <summary>
    ''' Asks about pending edits, prefills the prompt with the current name, saves it and reloads
    ''' the tree for the current topic. The renamed node is reselected by its Tag, searching
    ''' top-level nodes only. If none matches, the first node is selected. Any exception, for
    ''' example when no node is selected, ends the handler silently.
    ''' </summary>
    Private Sub EintragUmbenennenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EintragUmbenennenToolStripMenuItem.Click
        Dim s As String
        Dim iEntwicklungnr As Integer
        Try
            check_text_changes()
            iEntwicklungnr = TreeEntwicklung.SelectedNode.Tag
            ThemaEntwicklung.Get_ThemaEntwicklung(iEntwicklungnr)
            s = ThemaEntwicklung.sBezeichnung.Value
            s = InputBox("Neue Bezeichnung eingeben", "Bezeichnung Themaentwicklung", s)
            If s <> "" Then
                ThemaEntwicklung.sBezeichnung = s
                ThemaEntwicklung.Save_Data()
                ThemaEntwicklung.Get_Eintraege(TreeEntwicklung, Aktuelles_Thema)
                For Each Node As TreeNode In TreeEntwicklung.Nodes
                    If Node.Tag = iEntwicklungnr Then
                        TreeEntwicklung.SelectedNode = Node
                    End If
                Next
                Try
                    ' Nodes(0) throws on an empty tree; the inner Catch lets that pass without a
                    ' selection.
                    If TreeEntwicklung.SelectedNode Is Nothing = True Then
                        TreeEntwicklung.SelectedNode = TreeEntwicklung.Nodes(0)
                    End If
                Catch
                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
