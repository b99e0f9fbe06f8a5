' Shows and edits one topic record in a Windows Forms detail form. Get_Data copies the record's
' fields into the controls. Control change events set a shared dirty flag. Check_Changes uses that
' flag to ask whether to save before the form closes or a new topic replaces the current one.
' Save_data writes the controls back to the record and syncs the secondary-category check list.
' The date pickers and masked date boxes mirror each other through ValueChanged, and closing the
' form deletes every file in the application's temp folder.
Imports System.IO
Imports Themenmanagement.DB
Partial Public Class frmDetail
    Inherits System.Windows.Forms.Form
    Dim thema As New db.Thema
    Dim sec As New Utils.MySecurity
    Dim msg As New Utils.MyMessage
    ''' <summary>
    ''' When True, ClosingForm returns at once without prompting or cleanup, and Check_Changes
    ''' always answers True.
    ''' </summary>
    Dim FormReadonly As Boolean = False
    ''' <summary>
    ''' Dirty flag set by ChangesMade for any hooked control and cleared after a load, a save, a
    ''' declined save or a confirmed delete.
    ''' </summary>
    Dim FormDataChanged As Boolean = False
    Dim SpaltenTitel As New Utils.Tabellenspalte
    Dim Stammdaten As New clsStammdaten
    Dim Kategorie As New clsKategorie
    Dim Kategorien As New db.Kategorie
    Dim zielgruppe As New clsZielgruppe
    ''' <summary>
    ''' Rows with Bezeichnung and Kategorienr that Save_data searches by display text to find the
    ''' number of each checked secondary category.
    ''' </summary>
    Dim Kategoriedaten As New DataTable
    ''' <summary>
    ''' The current topic's secondary categories; Save_data only switches off unchecked items found
    ''' here. TSBtnNew_Click reloads it for a new topic.
    ''' </summary>
    Dim Nebenkategoriedaten As New DataTable
    Dim zielgruppendaten As New DataTable
    Dim issuerelevanztkb As New DataTable
    Dim issuerelevanztkbveraenderung As New DataTable
    Dim Entwicklungstext_Changed As Boolean = False
    ''' <summary>
    ''' Number of the topic on display, set by the constructor and replaced by TSBtnNew_Click;
    ''' documents and secondary categories are keyed on it.
    ''' </summary>
    Dim Aktuelles_Thema As Integer = 0
    Public Anzeige As Boolean = False
    Public Neuer_Datensatz As Boolean = False
    ''' <summary>
    ''' Global handler that ClosingForm notifies through ThemaClosed once the form has been cleaned
    ''' up.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHandler
    Dim On_Load As Boolean = False
    Dim ThemaEntwicklung As New ThemaEntwicklung
    Dim Aktuelle_ThemaEntwicklung As Integer = 0
    Dim rtffilename As String = ""
    Dim Kommunikation As New Kommunikation
    Dim StatusTable As New clsPendenzstatus
    Dim Statusdata As New DataTable
    Dim Pendenzen As New QUAVAREL.VV.Vertrag.clsPendenzUebersicht
    Dim Pendenz As New QUAVAREL.VV.Vertrag.clsPendenz
    Dim data As New DataTable

#Region "Konstruktor"
    ''' <summary>
    ''' Only stores the topic number; nothing is loaded here.
    ''' </summary>
    Public Sub New(ByVal themenr As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie eine Initialisierung nach dem InitializeComponent()-Aufruf hinzu.
        Aktuelles_Thema = themenr
    End Sub
#End Region


    Private Sub AddChanges(ByVal Container As Control)
        ' sucht in allen Controls die TextChanged oder SelectedValueChanged Methodem haben
        ' und trägt diese als Handles in die Eventliste ein. 
        ' Für Textboxen TextChanged
        ' Für  ComboBoxen: SelectedValueChanged
        ' Für Checkboxen: Checked_Changed
        Dim Controls As New List(Of Control)
        ' The search always starts at the form itself, whatever Container is. With key "*" every
        ' named descendant matches, since the empty suffix after the star equals the empty tail of
        ' any name.
        GetControl(Me, "*", Controls)

        ' One shared delegate, so every hooked control reports to ChangesMade.
        Dim EH As New EventHandler(AddressOf ChangesMade)
        For Each ctrl As Control In Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler DirectCast(ctrl, TextBox).TextChanged, EH
            End If
            If TypeOf ctrl Is MaskedTextBox Then
                AddHandler DirectCast(ctrl, MaskedTextBox).TextChanged, EH
            End If
            If TypeOf ctrl Is ComboBox Then
                AddHandler DirectCast(ctrl, ComboBox).SelectedValueChanged, EH
            End If
            If TypeOf ctrl Is CheckBox Then
                AddHandler DirectCast(ctrl, CheckBox).CheckedChanged, EH
            End If
        Next
        'Formcontrols die Events haben aber keine Elemente sind
        AddHandler txtBeschreibung.TextChanged, EH
        AddHandler txtSuchbegriffe.TextChanged, EH
    End Sub

    ''' <summary>
    ''' Runs for edits and also for programmatic value changes, so any load that sets controls must
    ''' clear FormDataChanged afterwards.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As EventArgs)
        FormDataChanged = True
        Dim SenderType = sender.GetType
        If SenderType.Name = "MaskedTextBox" Then
            Dim MX = DirectCast(sender, MaskedTextBox)
            ' A masked box showing this date is reset to the empty date mask, so the date is
            ' displayed as blank.
            If MX.Text = "01.01.1900" Then
                MX.Text = "  .  .    "
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matching ignores case; names shorter than the key are skipped. Example: key "txt*" matches
    ''' "txtTitel" by comparing its first 3 chars, and "*titel" compares the last 5. A Nothing key
    ''' takes every descendant.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean
        ' sucht rekursiv alle Controls des Controls baseCOntrol rekursiv
        ' Wenn key ein teil des names ist wird das Controls in die List L übernommen.
        ' Key kann am Anfang oder Ende ein * enthalten, um die suche diesbezüglich 
        ' einzugrenzen.
        ' Wird ReturnAtFirstElement auf True gesetzt wird die Suche abgebrochen wenn das 
        ' erste element gefunden ist. 
        Dim Found As Boolean
        If L Is Nothing Then
            L = New List(Of Control)
        End If
        Dim abort As Boolean = False ' generische variable
        If Not Key Is Nothing Then
            Key = Key.ToLower
        End If
        ' Depth-first: each child is tested before its own children are searched.
        If BaseControl.HasChildren Then
            For Each ch As Control In BaseControl.Controls
                Found = False
                If Key Is Nothing Then Found = True
                If Not Found Then
                    ' Start--
                    If ch.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            Found = (Key.Substring(1) = (ch.Name.ToLower.Substring(ch.Name.Length - (Key.Length - 1), Key.Length - 1)))
                        ElseIf Key.EndsWith("*") Then
                            Found = (((Key.Substring(0, Key.Length - 1) = (ch.Name.ToLower.Substring(0, Key.Length - 1)))))
                        ElseIf Key = ch.Name.ToLower Then
                            Found = True
                        End If
                    End If
                End If
                ' End --
                If Found = True Then
                    L.Add(ch)
                    If ReturnAtFirstElement Then
                        ' Stops descent into this and later children at this level; later siblings
                        ' are still tested and added. Recursive calls do not pass the flag.
                        abort = True
                    End If
                End If
                If abort = False Then
                    GetControl(ch, Key, L)
                End If
            Next
        End If
        ' True whenever L is non-empty, including items it held before the call.
        If L.Count - 1 > -1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub dtGueltigAb_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigAb.Enter
        ' When the masked box holds no date text, the picker opens on today; otherwise it parses
        ' the box's text.
        If txtGueltigab.Text = "  .  ." Then
            dtGueltigAb.Value = Now.ToShortDateString
        Else
            dtGueltigAb.Value = txtGueltigab.Text
        End If
    End Sub

    Private Sub dtGueltigBis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigBis.Enter
        If txtGueltigbis.Text = "  .  ." Then
            Me.dtGueltigBis.Value = Now.ToShortDateString
        Else
            dtGueltigBis.Value = txtGueltigbis.Text
        End If
    End Sub

    Private Sub dtPicker_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigAb.Leave, dtGueltigBis.Leave
        Dim DT As DateTimePicker
        DT = CType(sender, DateTimePicker)
        Check_Datum(thema.iThemanNr.Value, DT.Value, DT.Name)
    End Sub

    Private Sub DateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigAb.ValueChanged, dtGueltigBis.ValueChanged
        Dim DT As DateTimePicker
        DT = CType(sender, DateTimePicker)
        ' Maps the picker to its masked box by name, e.g. dtGueltigAb to txtGueltigab. Get_Data
        ' relies on this to fill the boxes when it sets the pickers.
        Dim TX As String = DT.Name
        If UCase(TX) = "DTGUELTIGAB" Then
            TX = "txtGueltigab"
        End If
        If UCase(TX) = "DTGUELTIGBIS" Then
            TX = "txtGueltigbis"
        End If
        Dim cols As New List(Of Control)
        ' No star in the key, so only a control named exactly that (ignoring case) is found.
        GetControl(Me, TX, cols)
        Dim txtDatum As MaskedTextBox
        For Each con As Control In cols
            txtDatum = CType(con, MaskedTextBox)
            txtDatum.Text = DT.Value
        Next
    End Sub

    Private Sub Check_Datum(ByVal Vertragselementnr As Integer, ByVal Datum As String, ByVal element As String)

    End Sub

    Private Sub ClosingForm(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'close form
        'Diese Methode tut folgendes:
        ' 0) Daten sichern
        ' 1) Daten Dispossen weil wg Dokumentauslesen flüssen offen sind.
        ' 2) Vaiablen clearen.
        If FormReadonly Then Exit Sub
        ' Save prompt first; Cancel vetoes the close through e.Cancel.
        check_text_changes()
        If Not Check_Changes() Then
            e.Cancel = True
        Else
            ' A record created by New but still flagged as new is removed when the form closes.
            If thema.Neuer_Datensatz Then
                thema.Delete(thema.iThemanNr.Value)
            End If
            thema.Dispose()
            msg.dispose()
            SpaltenTitel = Nothing
            sec = Nothing
            Delete_Temp_Files()
            ' Listeners are told only after the temp files are gone.
            evh.ThemaClosed()
            Dispose()
        End If
    End Sub

    Private Sub Delete_Temp_Files()
        Dim files() As String = Directory.GetFiles(clsapplication.sTmp_filepath)
        For Each f In files
            ' Each delete is tried on its own, so a locked file does not stop the rest.
            Try
                File.Delete(f)
            Catch ex As Exception

            End Try
        Next
    End Sub
    Private Function Check_Changes(Optional ByVal reload As Boolean = False) As Boolean
        'Wenn im Dialog "Nein" gewählt ist müssen die geänderten Werte wieder zurückgestellt werden.
        If FormReadonly Then Return True
        If FormDataChanged Then
            ' Yes saves, No discards, Cancel aborts the caller. Any other result reaches the end
            ' of the function and yields False, the Boolean default.
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    Save_data()
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    ' With reload the discarded edits are replaced by the stored record, so the
                    ' controls match the database again.
                    If reload Then Get_Data(Aktuelles_Thema)
                    FormDataChanged = False
                    Return True
            End Select
        Else
            Return True
        End If
    End Function

    Private Sub Get_Data(ByVal themenr As Integer)

        Try
            thema.Get_Thema(themenr)
            txtTitel.Text = thema.sTitel.Value.ToString
            txtBeschreibung.Text = thema.sBeschreibung.Value.ToString
            txtSuchbegriffe.Text = thema.sSuchbegriffe.Value.ToString
            ' Setting the pickers raises DateTimePicker_ValueChanged, which copies the dates into
            ' txtGueltigab and txtGueltigbis.
            dtGueltigAb.Value = thema.daGueltig_ab.Value
            dtGueltigBis.Value = thema.daGueltig_bis.Value
            cbAktiv.Checked = thema.bAktiv.Value
            txtErstellt_am.Text = thema.daErstellt_am.ToString
            txtMutiert_am.Text = thema.daMutiert_am.ToString
            txtMutierer.Text = thema.MutiererText.ToString
            'Kategorie
            cbboxKategorie.SelectedValue = thema.iKategorieNr.Value
            'Dokumente
            DokumenteAllgemein.ConnectionString = Globals.sConnectionString
            DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteAllgemein.Doktype = 1
            DokumenteAllgemein.ThemaNr = Aktuelles_Thema
            DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

            ' Runs the 1900 check on both date boxes so that date shows as an empty mask.
            ChangesMade(txtGueltigab, Nothing)
            ChangesMade(txtGueltigbis, Nothing)
            ' Mono's MaskedTextBox keeps showing a text blanked inside its own TextChanged (as
            ' ChangesMade does); setting the text again shows the blank.
            txtGueltigab.Text = txtGueltigab.Text
            txtGueltigbis.Text = txtGueltigbis.Text

            'Neue Felder
            If thema.bIssue.IsNull Then
                cbissue.Checked = False
            Else
                cbissue.Checked = thema.bIssue.Value
            End If
            If thema.iIssue_Relevant_QUAVAREL.IsNull Then
                cbboxRelevanzQUAVAREL.SelectedValue = -1
                cbboxRelevanzQUAVAREL.SelectedIndex = -1 ' Mono selects the first entry on -1 above
            Else
                cbboxRelevanzQUAVAREL.SelectedValue = thema.iIssue_Relevant_QUAVAREL.Value
            End If
            If thema.iIssue_Relevant_Veraenderung.IsNull Then
                cbboxissueveraenderung.SelectedValue = -1
                cbboxissueveraenderung.SelectedIndex = -1
            Else
                cbboxissueveraenderung.SelectedValue = thema.iIssue_Relevant_Veraenderung.Value
            End If
            If thema.sIssue_Bemerkung.IsNull Then
                txtIssueBemerkung.Text = ""
            Else
                txtIssueBemerkung.Text = thema.sIssue_Bemerkung.Value
            End If


            sec.Set_Form_Security(Me)
            ' The assignments above may fire the change handlers, so the flag is cleared last.
            FormDataChanged = False

        Catch ex As Exception
            ' After a failed load only Quit and New stay enabled before security settings are
            ' applied again.
            For Each ctrl As ToolStripItem In ToolStrip1.Items
                ctrl.Enabled = False
            Next
            TSBtnQuit.Enabled = True
            TSBtnNew.Enabled = True
            sec.Set_Form_Security(Me)
        End Try
        ' Cleared on both paths, including after a failed load.
        FormDataChanged = False
    End Sub

    Private Sub Save_data()
        thema.sTitel = New SqlTypes.SqlString(txtTitel.Text)
        thema.sBeschreibung = New SqlTypes.SqlString(txtBeschreibung.Text)
        thema.sSuchbegriffe = New SqlTypes.SqlString(txtSuchbegriffe.Text)
        thema.bAktiv = New SqlTypes.SqlBoolean(cbAktiv.Checked)
        thema.iKategorieNr = New SqlTypes.SqlInt32(cbboxKategorie.SelectedValue)
        ' A blank or unparsable date box is stored as SQL Null instead of raising an error.
        If IsDate(txtGueltigab.Text) Then
            thema.daGueltig_ab = New SqlTypes.SqlDateTime(CDate(txtGueltigab.Text))
        Else
            thema.daGueltig_ab = SqlTypes.SqlDateTime.Null
        End If
        If IsDate(txtGueltigbis.Text) Then
            thema.daGueltig_bis = New SqlTypes.SqlDateTime(CDate(txtGueltigbis.Text))
        Else
            thema.daGueltig_bis = SqlTypes.SqlDateTime.Null
        End If
        'Neue Felder
        thema.bIssue = New SqlTypes.SqlBoolean(cbissue.Checked)
        thema.iIssue_Relevant_QUAVAREL = New SqlTypes.SqlInt32(cbboxRelevanzQUAVAREL.SelectedValue)
        thema.iIssue_Relevant_Veraenderung = New SqlTypes.SqlInt32(cbboxissueveraenderung.SelectedValue)
        thema.sIssue_Bemerkung = New SqlTypes.SqlString(txtIssueBemerkung.Text)
        ' The record is saved before the category links, which are keyed on Aktuelles_Thema.
        thema.Save_Data()
        'Nebenkategorien
        'Neue einfügen wenn vorher nicht vorhanden.
        'Alte löschen, wenn vorhanden aber nicht mehr selected
        For i = 0 To clbNebenkategorien.Items.Count - 1
            If clbNebenkategorien.GetItemChecked(i) Then
                For Each rw As DataRow In Kategoriedaten.Rows
                    If rw("Bezeichnung") = clbNebenkategorien.Items(i) Then
                        Kategorien.Update_Nebenkategorie(rw("Kategorienr"), Aktuelles_Thema, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value)
                    End If
                Next
            End If
        Next
        ' Unchecked items are only looked up in the topic's existing secondary categories, and
        ' each match is saved with flag 0.
        For i = 0 To clbNebenkategorien.Items.Count - 1
            If Not clbNebenkategorien.GetItemChecked(i) Then
                For Each rw In Nebenkategoriedaten.Rows
                    If rw("Bezeichnung") = clbNebenkategorien.Items(i) Then
                        Kategorien.Update_Nebenkategorie(rw("Kategorienr"), Aktuelles_Thema, 0, Globals.clsmitarbeiter.iMitarbeiternr.Value)
                    End If
                Next
            End If
        Next
        FormDataChanged = False
    End Sub

    Private Sub tbrSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Function ReadFromFile(ByVal fileName As String) As String
        ' read from file if error return empty string
        Dim fileStr As String = ""
        Try
            ' Read-only open that still lets other readers share the file.
            Dim fStream As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' Read file
            Dim bytes(CInt(Fix(fStream.Length)) - 1) As Byte
            Dim i As Integer
            ' An empty file reads 0 bytes and returns the empty string.
            If fStream.Read(bytes, 0, CInt(Fix(fStream.Length))) > 0 Then
                Dim chars(CInt(fStream.Length - 1)) As Char
                For i = 0 To CInt(fStream.Length - 1)
                    ' Each byte becomes the char with the same code, one char per byte, without
                    ' decoding.
                    chars(i) = ChrW(bytes(i))
                Next i
                fileStr = New String(chars)
            End If
            fStream.Close()
            Return fileStr
        Catch
            Return ""
        End Try
    End Function


    Public Function WriteToFile(ByVal fileName As String, ByVal fileStr As String) As Integer
        ' 0 success
        ' 2 could not write
        Try
            ' False overwrites the file; StreamWriter writes UTF-8 by default.
            Dim outFile As New StreamWriter(fileName, False)
            outFile.Write(fileStr)
            outFile.Close()
        Catch
            Return 2
        End Try
        Return 0
    End Function


    Private Sub ToolStripButton22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnEintragOverview.Click
        ' check_text_changes runs before the menu handler in each toolbar path.
        check_text_changes()
        ÜbersichtToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub ToolStripButton23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnEintragAlles.Click
        check_text_changes()
        AllesToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub TSBtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNew.Click
        check_text_changes()
        ' Unsaved changes of the topic shown are asked about first; Cancel keeps it.
        If Not Check_Changes() Then Exit Sub
        ' Add_New returns the number of the freshly created record, which becomes the current
        ' topic.
        Aktuelles_Thema = thema.Add_New
        Get_Data(Aktuelles_Thema)
        ' The persons and the secondary categories are the new topic's (none).
        ThemaPerson1.ThemaNr = Aktuelles_Thema
        ' The new topic has no links yet, so every item is unchecked and the list is reloaded for
        ' it.
        Nebenkategoriedaten = Kategorien.get_Nebenkategorien(Aktuelles_Thema)
        For i As Integer = 0 To clbNebenkategorien.Items.Count - 1
            clbNebenkategorien.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        ' Saves straight away, without check_text_changes or a prompt.
        Save_data()
    End Sub

    Private Sub TSBtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnDelete.Click
        check_text_changes()
        Select Case msg.Show_MessageYesNo(4)
            Case MsgBoxResult.Yes
                thema.Delete_Thema(0)
                ' Clearing the flag first keeps ClosingForm from offering to save the deleted
                ' record.
                FormDataChanged = False
                Me.Close()
        End Select
    End Sub
End Class
