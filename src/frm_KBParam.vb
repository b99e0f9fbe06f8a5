' Lets a user tick, for one role, which absender, Anspruchsgruppe and Themengruppe entries apply,
' and hands that choice to kb as one text string. On load, clsKB's master tables fill a role list
' and three checked lists. Picking a role loads its saved numbers into col1 to col3 and ticks the
' matching entries. Saving turns the ticked entries back into numbers for RolleNr. Checked-list
' entries are bare display names, so every lookup between a list and a table goes through
' Bezeichnung, and the tables in kb must stay loaded between these steps.
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Public Class frm_KBParam

    ''' <summary>
    ''' Start and end colours of the diagonal gradient drawn by Panel1_Paint.
    ''' </summary>
    Dim c1 As Color
    Dim c2 As Color

    Dim SelectedObjectName As String

    ''' <summary>
    ''' Holds the Rolle, absender, Anspruchsgruppe and Themengruppe tables that every handler below
    ''' reads; Load calls Get_Stammdaten before reading them.
    ''' </summary>
    Dim kb As New clsKB
    ''' <summary>
    ''' col1, col2 and col3 receive the picked role's saved absender, Anspruchsgruppe and
    ''' Themengruppe numbers from Get_Rollenparameter; they are read 1-based, as VB Collections are.
    ''' </summary>
    Dim col1 As New Collection
    Dim col2 As New Collection
    Dim col3 As New Collection
    ''' <summary>
    ''' Number of the role last picked in LBRolle; 0 until a role is picked or when its parameters
    ''' failed to load, and Save then saves nothing.
    ''' </summary>
    Dim RolleNr As Integer


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' With no Handles clause, this runs only when attached through AddHandler; Name is read
    ''' through late binding, so the sender must expose it.
    ''' </summary>
    Private Sub Panel1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedObjectName = sender.name
        MsgBox(SelectedObjectName)

    End Sub
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        ' LinearGradientBrush throws on a zero-width or zero-height rectangle, as when the control
        ' is collapsed; the empty Catch then just skips painting.
        Try
            With CType(sender, Control)
                Dim rec As New Rectangle(0, 0, .Width, .Height)
                ' ForwardDiagonal runs from c1 at the top-left corner to c2 at the bottom-right.
                Dim b As Brush = New LinearGradientBrush(rec, c1, c2, LinearGradientMode.ForwardDiagonal)
                e.Graphics.FillRectangle(b, rec)
                b.Dispose()
            End With
        Catch
        End Try

    End Sub

    Private Sub frm_KBParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim row As DataRow
        kb.Get_Stammdaten()
        For Each row In kb.Rolle.Rows
            ' Only active roles are listed, so an inactive role can't be picked or saved here;
            ' Aktiv is compared through late binding.
            If row("Aktiv") = True Then
                LBRolle.Items.Add(row("Bezeichnung"))
            End If

        Next


        ' Each checked list starts with every entry unticked; ticks appear only once a role is
        ' picked.
        clbAbsender.Items.Clear()
        For Each row In kb.absender.Rows
            Dim chk As Boolean = False
            clbAbsender.Items.Add((row("Bezeichnung")), chk)
        Next

        clbAnspruchsgruppe.Items.Clear()
        For Each row In kb.Anspruchsgruppe.Rows
            Dim chk As Boolean = False
            clbAnspruchsgruppe.Items.Add((row("Bezeichnung")), chk)
        Next

        clbThemengruppe.Items.Clear()
        For Each row In kb.Themengruppe.Rows
            Dim chk As Boolean = False
            clbThemengruppe.Items.Add((row("Bezeichnung")), chk)
        Next

    End Sub

    ''' <summary>
    ''' Finds the picked role by its Bezeichnung, clears all ticks, then re-ticks the entries whose
    ''' numbers Get_Rollenparameter returned. Each saved number is mapped first to a table row by
    ''' number, then to a list entry by name.
    ''' </summary>
    Private Sub LBRolle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBRolle.SelectedIndexChanged
        Dim rollerow As Object
        Dim absenderrow As DataRow
        Dim anspruchsgrupperow As DataRow
        Dim themengruppenrow As DataRow

        Dim i As Integer
        Dim k As Integer
        Try
            For Each rollerow In kb.Rolle.Rows
                ' If two roles share a Bezeichnung, each match reruns the block, and the last one
                ' decides RolleNr and the ticks.
                If rollerow("Bezeichnung") = LBRolle.SelectedItem Then
                    RolleNr = rollerow("RolleNr")
                    kb.Get_Rollenparameter(rollerow("RolleNr"), col1, col2, col3)
                    ' Clearing first keeps the previous role's ticks from carrying over.
                    For i = 0 To clbAbsender.Items.Count - 1
                        clbAbsender.SetItemChecked(i, False)
                    Next
                    For i = 0 To clbAnspruchsgruppe.Items.Count - 1
                        clbAnspruchsgruppe.SetItemChecked(i, False)
                    Next
                    For i = 0 To clbThemengruppe.Items.Count - 1
                        clbThemengruppe.SetItemChecked(i, False)
                    Next
                    For i = 1 To col1.Count
                        For Each absenderrow In kb.absender.Rows
                            ' For example, col1 holding 5 ticks the list entry whose text equals
                            ' the Bezeichnung of the absender row with absendernr 5; a number with
                            ' no such row ticks nothing.
                            If absenderrow("absendernr") = col1(i) Then
                                For k = 0 To clbAbsender.Items.Count - 1
                                    If absenderrow("Bezeichnung") = clbAbsender.Items(k) Then
                                        clbAbsender.SetItemChecked(k, True)

                                    End If
                                Next
                            End If
                        Next
                    Next


                    For i = 1 To col2.Count
                        For Each anspruchsgrupperow In kb.Anspruchsgruppe.Rows
                            If anspruchsgrupperow("Anspruchgruppenr") = col2(i) Then
                                For k = 0 To clbAnspruchsgruppe.Items.Count - 1
                                    If anspruchsgrupperow("Bezeichnung") = clbAnspruchsgruppe.Items(k) Then
                                        clbAnspruchsgruppe.SetItemChecked(k, True)

                                    End If
                                Next

                            End If
                        Next
                    Next


                    For i = 1 To col3.Count
                        For Each themengruppenrow In kb.Themengruppe.Rows
                            If themengruppenrow("Themengruppenr") = col3(i) Then
                                For k = 0 To clbThemengruppe.Items.Count - 1
                                    If themengruppenrow("Bezeichnung") = clbThemengruppe.Items(k) Then
                                        clbThemengruppe.SetItemChecked(k, True)

                                    End If
                                Next
                            End If
                        Next
                    Next


                End If
            Next
        Catch
            ' On any error, show no ticks at all rather than a partly applied set, and pick no role
            ' whose parameters a save would overwrite with these.
            RolleNr = 0
            For i = 0 To clbAbsender.Items.Count - 1
                clbAbsender.SetItemChecked(i, False)
            Next
            For i = 0 To clbAnspruchsgruppe.Items.Count - 1
                clbAnspruchsgruppe.SetItemChecked(i, False)
            Next
            For i = 0 To clbThemengruppe.Items.Count - 1
                clbThemengruppe.SetItemChecked(i, False)
            Next
        End Try


    End Sub

    ''' <summary>
    ''' Writes the ticks for RolleNr as one string of the form R:role@A:absender
    ''' numbers@B:Anspruchsgruppe numbers@C:Themengruppe numbers, each list joined by ';'.
    ''' </summary>
    Private Sub BtnSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSpeichern.Click
        Dim KBParameternr As Integer
        Dim Rollenparameter As String
        Dim i As Integer
        Dim absenderrow As DataRow
        Dim anspruchsgruppenrow As DataRow
        Dim themengruppenrow As DataRow

        ' RolleNr is 0 until a role is picked, and is reset to 0 when loading its parameters
        ' failed.
        If RolleNr = 0 Then Exit Sub
        ' Its result goes to Save_Rollenparameter together with the string built below.
        KBParameternr = kb.Check_Rollenparameter(RolleNr)
        Rollenparameter = "R:" + RolleNr.ToString.Trim + "@A:"

        For i = 0 To clbAbsender.Items.Count - 1
            If clbAbsender.GetItemChecked(i) Then
                For Each absenderrow In kb.absender.Rows
                    ' Matching is by Bezeichnung, so a name shared by several rows adds each of
                    ' their numbers.
                    If clbAbsender.Items(i) = absenderrow("Bezeichnung") Then
                        Rollenparameter = Rollenparameter + absenderrow("Absendernr").ToString.Trim & ";"

                    End If
                Next
            End If
        Next


        ' Drops the trailing ';' of the list; a list left empty stays "A:".
        Rollenparameter = Rollenparameter.TrimEnd(";")
        Rollenparameter = Rollenparameter + "@" + "B:"

        For i = 0 To clbAnspruchsgruppe.Items.Count - 1
            If clbAnspruchsgruppe.GetItemChecked(i) Then
                For Each anspruchsgruppenrow In kb.Anspruchsgruppe.Rows
                    If clbAnspruchsgruppe.Items(i) = anspruchsgruppenrow("Bezeichnung") Then
                        Rollenparameter = Rollenparameter + anspruchsgruppenrow("Anspruchgruppenr").ToString.Trim & ";"

                    End If
                Next
            End If
        Next

        Rollenparameter = Rollenparameter.TrimEnd(";")
        Rollenparameter = Rollenparameter + "@" + "C:"
        For i = 0 To clbThemengruppe.Items.Count - 1
            If clbThemengruppe.GetItemChecked(i) Then
                For Each themengruppenrow In kb.Themengruppe.Rows
                    If clbThemengruppe.Items(i) = themengruppenrow("Bezeichnung") Then
                        Rollenparameter = Rollenparameter + themengruppenrow("Themengruppenr").ToString.Trim & ";"

                    End If
                Next
            End If
        Next

        ' For role 3 with absender 5 and 7, no Anspruchsgruppe and Themengruppe 2 ticked, the
        ' string grows to "R:3@A:5;7;", is trimmed to "R:3@A:5;7", gains "@B:" and then "@C:2;",
        ' and this trim leaves "R:3@A:5;7@B:@C:2".
        Rollenparameter = Rollenparameter.TrimEnd(";")
        kb.Save_Rollenparameter(KBParameternr, Rollenparameter)
        ' Reloads the parameters, so picking the role again and the next save see this row.
        kb.Get_Stammdaten()


    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item below both just close the form.
    ''' </summary>
    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
