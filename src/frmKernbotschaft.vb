
''' <summary>
''' Edits one key message and its links to senders, stakeholder groups and topic groups. The list
''' boxes are rebuilt from kb at load, so each item's text is a master row's Bezeichnung, and
''' Save_data maps checks back by that text.
''' </summary>
Public Class frmKernbotschaft

    ''' <summary>
    ''' kb holds the current record, the three master tables (absender, Anspruchsgruppe,
    ''' Themengruppe) and their link tables for Artikelnr. Every load and save goes through it, and
    ''' it is disposed only in ClosingForm.
    ''' </summary>
    Private kb As New clsKB
    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    ''' <summary>
    ''' When True, ClosingForm skips both the save prompt and the cleanup, and Check_Changes reports
    ''' True without asking.
    ''' </summary>
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' ChangesMade sets this from any wired control. It is cleared after Load, in Get_Data, on a No
    ''' answer in Check_Changes and at the end of Save_data.
    ''' </summary>
    Private FormDataChanged As Boolean = False
    Private SpaltenTitel As New Utils.Tabellenspalte
    ''' <summary>
    ''' Backing field for Artikelnr. It is the key used to load the record and its links, and it is
    ''' passed to every Update_Beziehungen call.
    ''' </summary>
    Private m_artikelnr As Integer
  
    Public Property Artikelnr() As Integer
        Get
            Return m_artikelnr
        End Get
        Set(ByVal value As Integer)
            m_artikelnr = value
        End Set
    End Property

    ''' <summary>
    ''' With create_new True the artikelnr argument is ignored: kb.Add_New creates a record and
    ''' supplies its number. ClosingForm deletes that record again if kb.Neuer_Datensatz is still
    ''' True at close.
    ''' </summary>
    Public Sub New(ByVal artikelnr As Integer, Optional ByVal create_new As Boolean = False)

        InitializeComponent()

        ' Wenn Neuer Datensatz --> Datensatz anlegen und Artikelnummer von NEUER DATENSATZ übernehmen, ansonsten Artikelnummer aus Liste und Klick übernehmen
        If create_new = True Then
            Me.Artikelnr = kb.Add_New
        Else
            Me.Artikelnr = artikelnr
        End If


    End Sub
    ''' <summary>
    ''' Opens the record with number 5 instead of creating one.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        Artikelnr = 5

    End Sub

    ''' <summary>
    ''' Load runs in a fixed order. It first fills the master and link tables, then attaches the
    ''' change handlers, then builds the three list boxes, and then Get_Data fills the other fields.
    ''' FormDataChanged is reset at the end because filling the controls raises the handlers that
    ''' AddChanges has just attached.
    ''' </summary>
    Private Sub frmKernbotschaft_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim datensatz_vorhanden As Boolean
        Dim row_absender As DataRow
        Dim row_artikel_absender As DataRow
        Dim row_anspruchsgruppe As DataRow
        Dim row_artikel_anspruchsgruppe As DataRow
        Dim row_themengruppe As DataRow
        Dim row_artikel_themengruppe As DataRow

        kb.Get_Stammdaten()
        kb.Get_Beziehungen(Artikelnr)

        AddChanges(Me)

        clbAbsender.Items.Clear()
        ' For each master sender, the link rows are scanned until one has the same absendernr, and
        ' that decides the item's check state. Items are added in master row order, so the cost is
        ' the number of master rows times the number of link rows.
        For Each row_absender In kb.absender.Rows
            datensatz_vorhanden = False
            For Each row_artikel_absender In kb.Absender_Artikel.Rows
                If row_artikel_absender("absendernr") = row_absender("absendernr") Then
                    datensatz_vorhanden = True
                    Exit For
                End If
            Next
            If datensatz_vorhanden Then
                clbAbsender.Items.Add(row_absender("Bezeichnung"), True)
            Else
                clbAbsender.Items.Add(row_absender("Bezeichnung"), False)
            End If
        Next

        '' check für CLB Anspruchsgruppe
        clbAnspruchsgruppe.Items.Clear()
        ' Same scan for stakeholder groups, matching on anspruchgruppenr.
        For Each row_anspruchsgruppe In kb.Anspruchsgruppe.Rows
            datensatz_vorhanden = False
            For Each row_artikel_anspruchsgruppe In kb.Anspruchsgruppe_Artikel.Rows
                If row_artikel_anspruchsgruppe("anspruchgruppenr") = row_anspruchsgruppe("anspruchgruppenr") Then
                    datensatz_vorhanden = True
                    Exit For
                End If
            Next
            If datensatz_vorhanden Then
                clbAnspruchsgruppe.Items.Add(row_anspruchsgruppe("Bezeichnung"), True)
            Else
                clbAnspruchsgruppe.Items.Add(row_anspruchsgruppe("Bezeichnung"), False)
            End If
        Next

        '' check für CLB Themengruppe
        clbThemengruppe.Items.Clear()
        ' Same scan for topic groups, matching on themengruppenr.
        For Each row_themengruppe In kb.Themengruppe.Rows
            datensatz_vorhanden = False
            For Each row_artikel_themengruppe In kb.Themengruppe_Artikel.Rows
                If row_artikel_themengruppe("themengruppenr") = row_themengruppe("themengruppenr") Then
                    datensatz_vorhanden = True
                    Exit For
                End If
            Next
            If datensatz_vorhanden Then
                clbThemengruppe.Items.Add(row_themengruppe("Bezeichnung"), True)
            Else
                clbThemengruppe.Items.Add(row_themengruppe("Bezeichnung"), False)
            End If
        Next
        Get_Data(Artikelnr)
        FormDataChanged = False

    End Sub

#Region "Checks for changes"
    ''' <summary>
    ''' Key "*" matches every child control with a non-empty name, at any depth. MaskedTextBox
    ''' derives from TextBoxBase, not TextBox, so it needs its own test. RadioButton and
    ''' CheckedListBox are not subclasses of CheckBox and get their own handlers.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)
        Dim ctls As New List(Of Control)
        ' ReturnAtFirstElement is False, so the search descends into every container and collects
        ' controls at any depth.
        GetControl(Me, "*", ctls, False)

        Dim MyHandler As EventHandler

        ' A single delegate is shared by every control's change event.
        MyHandler = New EventHandler(AddressOf ChangesMade)

        For Each ctl As Control In ctls
            If TypeOf ctl Is TextBox Then
                Dim ctlText As TextBox = ctl
                AddHandler ctlText.TextChanged, MyHandler
            End If
            If TypeOf ctl Is MaskedTextBox Then
                Dim ctlText As MaskedTextBox = ctl
                AddHandler ctlText.TextChanged, MyHandler
            End If
            If TypeOf ctl Is ComboBox Then
                Dim ctlCombo As ComboBox = ctl
                AddHandler ctlCombo.SelectedValueChanged, MyHandler
            End If
            If TypeOf ctl Is CheckBox Then
                Dim ctlCheck As CheckBox = ctl
                AddHandler ctlCheck.CheckedChanged, MyHandler
            End If
            If TypeOf ctl Is RadioButton Then AddHandler CType(ctl, RadioButton).CheckedChanged, MyHandler
            ' ItemCheck expects an ItemCheckEventHandler; AddressOf ChangesMade is accepted
            ' through relaxed delegate conversion, because ItemCheckEventArgs derives from
            ' EventArgs. ItemCheck fires before the new state is applied, but only the flag is
            ' set, so this does not matter.
            If TypeOf ctl Is CheckedListBox Then AddHandler CType(ctl, CheckedListBox).ItemCheck, AddressOf ChangesMade
        Next
        ' These two boxes are wired by name in addition to the type tests above, so they mark
        ' changes whatever their control type is.
        AddHandler Me.txtBeschreibung.TextChanged, MyHandler
        AddHandler Me.txtSuchbegriffe.TextChanged, MyHandler
    End Sub

    ''' <summary>
    ''' Besides raising the flag, it blanks a MaskedTextBox whose text is exactly 01.01.1900 down to
    ''' its mask literals. The type test compares the exact type name, so a subclass is not matched.
    ''' Setting Text raises TextChanged and re-enters this method, but the text no longer matches,
    ''' so it stops after one extra pass.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataChanged = True
        Dim myType As Type = sender.GetType

        If myType.Name = "MaskedTextBox" Then
            Dim myMaskText As MaskedTextBox = CType(sender, MaskedTextBox)
            If myMaskText.Text = "01.01.1900" Then
                myMaskText.Text = "  .  .    "
            End If

        End If

    End Sub

    ''' <summary>
    ''' Recursively adds to L every descendant whose name matches Key, ignoring case: "*abc" matches
    ''' a suffix, "abc*" a prefix, any other key the whole name, and Nothing matches every control.
    ''' It returns True whenever L is non-empty, including controls the caller had already put in L.
    ''' Example: Key "txt*" and name "txtTitel" give 4 ≤ 8, and Substring(0, 3) = "txt", so it is
    ''' found.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean
        Dim found As Boolean
        If L Is Nothing Then L = New List(Of Control)
        Dim FoundAtLeastOne = False
        If Key IsNot Nothing Then Key = Key.ToLower
        If BaseControl.HasChildren Then
            For Each ct As Control In BaseControl.Controls
                found = False
                If Key Is Nothing Then
                    found = True
                Else
                    ' Names shorter than the key are skipped, which keeps the Substring calls in
                    ' range.
                    If ct.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            ' Suffix test on the last Key.Length-1 characters. Example: "*bis"
                            ' against "txtgueltigbis" (13 characters) takes Substring(10, 3) =
                            ' "bis", so it matches.
                            If Key.Substring(1) = ct.Name.ToLower.Substring(ct.Name.Length - (Key.Length - 1), Key.Length - 1) Then found = True
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = ct.Name.ToLower.Substring(0, Key.Length - 1) Then found = True
                        Else
                            If Key = ct.Name.ToLower Then found = True
                        End If
                    End If
                End If
                If found = True Then
                    L.Add(ct)
                    ' After the first hit, this stops recursion into that control and its later
                    ' siblings, but later matching siblings on this level are still added.
                    ' Recursive calls do not pass the flag, so they always collect fully.
                    If ReturnAtFirstElement Then
                        FoundAtLeastOne = True
                    End If
                End If
                ' A matched control's own children are searched as well.
                If FoundAtLeastOne = False Then GetControl(ct, Key, L)
            Next
        End If
        ' True exactly when L.Count > 0.
        If (L.Count - 1) > -1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A mask holding only literals starts the picker at today with no time part. A complete date
    ''' is taken over; partly typed digits leave the picker as it is.
    ''' </summary>
    Private Sub dtGueltigAb_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigAb.Enter
        If txtGueltigab.Text = "  .  ." Then
            dtGueltigAb.Value = CDate(Now.ToShortDateString)
        ElseIf IsDate(txtGueltigab.Text) Then
            dtGueltigAb.Value = CDate(txtGueltigab.Text)
        End If

    End Sub

    ''' <summary>
    ''' Same start-up logic as dtGueltigAb_Enter, applied to the end date.
    ''' </summary>
    Private Sub dtGueltigBis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigBis.Enter
        If txtGueltigbis.Text = "  .  ." Then
            dtGueltigBis.Value = CDate(Now.ToShortDateString)
        ElseIf IsDate(txtGueltigbis.Text) Then

            dtGueltigBis.Value = CDate(txtGueltigbis.Text)
        End If

    End Sub

    ''' <summary>
    ''' On leaving either picker, its value and name go to Check_Datum. The key passed is
    ''' kb.iArtikelnr, not the Artikelnr property.
    ''' </summary>
    Private Sub dtPicker_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGueltigBis.Leave, dtGueltigAb.Leave
        Dim MyDtPicker As DateTimePicker = CType(sender, DateTimePicker)

        Check_Datum(kb.iArtikelnr.Value, MyDtPicker.Value, MyDtPicker.Name)
    End Sub

    ''' <summary>
    ''' Mirrors a picker into its masked text box. The picker name is mapped to the box name, found
    ''' with an exact-name GetControl and written with the date converted to text. Writing the box
    ''' raises TextChanged, which marks the form as changed. Because Get_Data sets the pickers, the
    ''' masked boxes are filled this way on load.
    ''' </summary>
    Private Sub DateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) _
     Handles dtGueltigBis.ValueChanged, dtGueltigAb.ValueChanged
        Dim msk As MaskedTextBox
        Dim ctName As String
        Dim ctls As List(Of Control)
        Dim myDtPicker As DateTimePicker

        myDtPicker = CType(sender, DateTimePicker)
        ctName = myDtPicker.Name

        ' change name to make sure the correct textbox is used
        If UCase(ctName) = "DTGUELTIGAB" Then ctName = "txtGueltigab"
        If UCase(ctName) = "DTGUELTIGBIS" Then ctName = "txtGueltigbis"

        ctls = New List(Of Control)
        GetControl(Me, ctName, ctls, False)
        ' change data
        For Each ct As Control In ctls
            ' Requires that every control carrying the mapped name is a MaskedTextBox; any other
            ' type makes this cast throw.
            msk = CType(ct, MaskedTextBox)
            msk.Text = myDtPicker.Value
        Next
    End Sub

    Private Sub Check_Datum(ByVal Vertragselementnr As Integer, ByVal Datum As String, ByVal element As String)

    End Sub

#End Region

 
    ''' <summary>
    ''' Returning from Check_Changes with False cancels the close. Otherwise kb, msg and the
    ''' temporary files are cleaned up and the form is disposed inside its own FormClosing handler.
    ''' </summary>
    Private Sub ClosingForm(ByVal sender As System.Object, _
                        ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                        Handles Me.FormClosing

        If FormReadonly Then
            ' Leaves regardless of the user's preference.
            Exit Sub
        End If

        If Check_Changes() = False Then
            ' cancels the close
            ' the user will get a chance to save the data
            e.Cancel = True
        Else
            ' A record that kb still flags as new at close is deleted again.
            If kb.Neuer_Datensatz = True Then
                kb.Delete(kb.iArtikelnr.Value)
            End If
            kb.Dispose()
            msg.dispose()
            SpaltenTitel = Nothing
            sec = Nothing
            Delete_Temp_Files()
            Dispose()
        End If
    End Sub

    Private Sub Delete_Temp_Files()

        Dim S As String
        ' Only files directly in the temporary folder are deleted, not subfolders. A file that
        ' cannot be deleted is skipped by the empty Catch.
        For Each S In System.IO.Directory.GetFiles(clsapplication.sTmp_filepath)
            Try
                System.IO.File.Delete(S)
            Catch
            End Try
        Next

    End Sub

    ''' <summary>
    ''' True means the caller may go on. Yes saves, No discards (and reloads if reload is True), and
    ''' Cancel returns False. Any other dialog result falls out of the Select, so the function
    ''' returns its default value, False.
    ''' </summary>
    Private Function Check_Changes(Optional ByVal reload As Boolean = False) As Boolean

        If FormReadonly Then
            Return True
        End If

        If FormDataChanged Then
            Dim ret As MsgBoxResult
            ret = msg.Show_MessageYesNoCancel(MsgBoxYesNoCancel.HowToSave_Fragen)
            Select Case ret
                Case MsgBoxResult.Yes
                    Save_data()
                    Return True

                Case MsgBoxResult.Cancel
                    Return False

                Case MsgBoxResult.No
                    If reload Then
                        Get_Data(Artikelnr)
                    End If
                    FormDataChanged = False
                    Return True
            End Select
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads the record through kb.Get_Artikel and copies its fields into the controls. On any
    ''' exception, every toolbar button except Quit and New is disabled, and security is still
    ''' applied.
    ''' </summary>
    Private Sub Get_Data(ByVal Artikelnr As Integer)

        Try
            kb.Get_Artikel(Artikelnr)


            ' allgemein
            txtTitel.Text = kb.sBezeichnung.Value
            txtBeschreibung.Text = kb.sBeschreibung.Value
            txtSuchbegriffe.Text = kb.sSuchbegriffe.Value
            ' Setting the pickers raises ValueChanged, which writes the dates into the masked
            ' boxes. Reading Value of a null SqlDateTime throws SqlNullValueException, which leads
            ' to the Catch branch.
            dtGueltigAb.Value = kb.daGueltig_ab.Value
            dtGueltigBis.Value = kb.daGueltig_bis.Value
            cbAktiv.Checked = kb.bAktiv.Value
            
            txtErstellt_am.Text = kb.daErstellt_am.ToString
            ' read only fields
            txtMutiert_am.Text = kb.daMutiert_am.ToString
            txtMutierer.Text = kb.MutiererText
            txtArtikel.Text = kb.sArtikel.ToString
            ' Both radio buttons are set explicitly to opposite values from one flag.
            rbaktiveBotschaft.Checked = kb.bAktiv_Reaktiv.Value
            rbReaktiveBotschaft.Checked = Not kb.bAktiv_Reaktiv.Value
            ' Called directly with each date box as sender, so a stored 01.01.1900 is shown as an
            ' empty mask.
            ChangesMade(txtGueltigab, Nothing)
            ChangesMade(txtGueltigbis, Nothing)


            ' Security is applied only after the fields are filled.
            sec.Set_Form_Security(Me)
            FormDataChanged = False

        Catch exException As Exception
            For Each Button As ToolStripItem In ToolStrip1.Items
                Button.Enabled = False
            Next
            TSBtnQuit.Enabled = True
            TSBtnNew.Enabled = True
            sec.Set_Form_Security(Me)
        End Try
        

        ' Resets again, because the Catch path does not reach the reset in the Try block.
        FormDataChanged = False
    End Sub

   
    ''' <summary>
    ''' Writes the scalar fields into kb and calls kb.Save_Data. Then, for each of the three lists,
    ''' it makes two passes: checked items are set to 1 (through an existing link row or a number
    ''' looked up in the master table), and unchecked items that have a link row are set to 0. The
    ''' last argument of Update_Beziehungen is 1 for senders, 2 for stakeholder groups and 3 for
    ''' topic groups. Matching is done by Bezeichnung text only, so two master rows with the same
    ''' text cannot be told apart.
    ''' </summary>
    Private Sub Save_data()

        ' allgemein
        kb.sBezeichnung = New SqlTypes.SqlString(txtTitel.Text)
        kb.sBeschreibung = New SqlTypes.SqlString(txtBeschreibung.Text)
        kb.sArtikel = New SqlTypes.SqlString(txtArtikel.Text)
        kb.sSuchbegriffe = New SqlTypes.SqlString(txtSuchbegriffe.Text)
        kb.bAktiv = New SqlTypes.SqlBoolean(cbAktiv.Checked)

        ' Text that does not parse as a date, including an empty mask, is stored as SQL NULL.
        If IsDate(txtGueltigab.Text) Then
            kb.daGueltig_ab = New SqlTypes.SqlDateTime(CDate(txtGueltigab.Text))
        Else
            kb.daGueltig_ab = SqlTypes.SqlDateTime.Null
        End If
        If IsDate(txtGueltigbis.Text) Then
            kb.daGueltig_bis = New SqlTypes.SqlDateTime(CDate(txtGueltigbis.Text))
        Else
            kb.daGueltig_bis = SqlTypes.SqlDateTime.Null
        End If
        ' Only the first radio button is read; the reactive state is stored as False.
        kb.bAktiv_Reaktiv = New SqlTypes.SqlBoolean(rbaktiveBotschaft.Checked)

        kb.Save_Data()

        'Absender
        Dim i As Integer, absendernummer As Integer = 0

        For i = 0 To clbAbsender.Items.Count - 1
            If clbAbsender.GetItemChecked(i) Then
                Dim datensatz_ist_schon_vorhanden As Boolean = False
                ' datensatzvorhanden prüfen
                For Each rowArtikelabsender As DataRow In kb.Absender_Artikel.Rows
                    If rowArtikelabsender("Bezeichnung") = clbAbsender.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelabsender("absendernr"), 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 1)
                        datensatz_ist_schon_vorhanden = True
                    End If
                Next
                If datensatz_ist_schon_vorhanden = False Then
                    ' absendernr ermitteln
                    For Each cbox As Object In kb.absender.Rows
                        If cbox("Bezeichnung") = clbAbsender.Items(i) Then
                            absendernummer = cbox("Absendernr")
                        End If
                    Next
                    ' neuer Datensatz anlegen
                    kb.Update_Beziehungen(Artikelnr, absendernummer, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 1)
                End If
            End If
        Next

        ' Second pass: links of unchecked items are set to 0. Unchecked items without a link row
        ' cause no call.
        For i = 0 To clbAbsender.Items.Count - 1
            If Not clbAbsender.GetItemChecked(i) Then
                For Each rowArtikelabsender As DataRow In kb.Absender_Artikel.Rows
                    If rowArtikelabsender("Bezeichnung") = clbAbsender.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelabsender("absendernr"), 0, Globals.clsmitarbeiter.iMitarbeiternr.Value, 1)
                    End If
                Next
            End If
        Next

        ' check für ANSPRUCHSGRUPPE
        For i = 0 To clbAnspruchsgruppe.Items.Count - 1
            If clbAnspruchsgruppe.GetItemChecked(i) Then
                Dim datensatz_ist_schon_vorhanden As Boolean = False
                ' datensatzvorhanden prüfen
                For Each rowArtikelanspruchsgruppe As DataRow In kb.Anspruchsgruppe_Artikel.Rows
                    If rowArtikelanspruchsgruppe("Bezeichnung") = clbAnspruchsgruppe.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelanspruchsgruppe("Anspruchgruppenr"), 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 2)
                        datensatz_ist_schon_vorhanden = True
                    End If
                Next
                If datensatz_ist_schon_vorhanden = False Then
                    ' anspruchgruppenr ermitteln
                    For Each cbox As Object In kb.Anspruchsgruppe.Rows
                        If cbox("Bezeichnung") = clbAnspruchsgruppe.Items(i) Then
                            ' The absendernummer variable is reused here for the stakeholder group
                            ' number.
                            absendernummer = cbox("Anspruchgruppenr")
                        End If
                    Next
                    ' neuer Datensatz anlegen
                    kb.Update_Beziehungen(Artikelnr, absendernummer, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 2)
                End If
            End If
        Next

        ' Second pass for stakeholder groups: links of unchecked items are set to 0.
        For i = 0 To clbAnspruchsgruppe.Items.Count - 1
            If Not clbAnspruchsgruppe.GetItemChecked(i) Then
                For Each rowArtikelanspruchsgruppe As DataRow In kb.Anspruchsgruppe_Artikel.Rows
                    If rowArtikelanspruchsgruppe("Bezeichnung") = clbAnspruchsgruppe.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelanspruchsgruppe("Anspruchgruppenr"), 0, Globals.clsmitarbeiter.iMitarbeiternr.Value, 2)
                    End If
                Next
            End If
        Next

        '' CHECK FÜR CLB Themengruppe
        For i = 0 To clbThemengruppe.Items.Count - 1
            If clbThemengruppe.GetItemChecked(i) Then
                Dim datensatz_ist_schon_vorhanden As Boolean = False
                ' datensatzvorhanden prüfen
                For Each rowArtikelthemengruppe As DataRow In kb.Themengruppe_Artikel.Rows
                    If rowArtikelthemengruppe("Bezeichnung") = clbThemengruppe.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelthemengruppe("themengruppenr"), 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 3)
                        datensatz_ist_schon_vorhanden = True
                    End If
                Next
                If datensatz_ist_schon_vorhanden = False Then
                    ' themengruppenr ermitteln
                    For Each cbox As Object In kb.Themengruppe.Rows
                        If cbox("Bezeichnung") = clbThemengruppe.Items(i) Then
                            ' The absendernummer variable is reused here for the topic group
                            ' number.
                            absendernummer = cbox("themengruppenr")
                        End If
                    Next
                    ' neuer Datensatz anlegen
                    kb.Update_Beziehungen(Artikelnr, absendernummer, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, 3)
                End If
            End If
        Next

        ' Second pass for topic groups: links of unchecked items are set to 0.
        For i = 0 To clbThemengruppe.Items.Count - 1
            If Not clbThemengruppe.GetItemChecked(i) Then
                For Each rowArtikelthemengruppe As DataRow In kb.Themengruppe_Artikel.Rows
                    If rowArtikelthemengruppe("Bezeichnung") = clbThemengruppe.Items(i) Then
                        kb.Update_Beziehungen(Artikelnr, rowArtikelthemengruppe("themengruppenr"), 0, Globals.clsmitarbeiter.iMitarbeiternr.Value, 3)
                    End If
                Next
            End If
        Next

        ' Clearing the flag means closing right after a save does not prompt again.
        FormDataChanged = False
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves without reloading. The link tables in kb are filled only in Load through
    ''' Get_Beziehungen, so a later save still compares against the links as they were at load.
    ''' </summary>
    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        Save_data()
    End Sub

 
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
