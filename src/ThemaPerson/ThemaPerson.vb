Imports System.Data.SqlClient

Namespace ThemaPerson
''' <summary>
''' The persons (employees) linked to topic ThemaNr; setting ThemaNr reloads them once
''' ConnectionString is set. With Show_Toolbar an employee picked in the tool strip is added and
''' the selected person removed, recorded under Mitarbeiternr.
''' </summary>
Public Class ThemaPerson
    Inherits UserControl

    Friend WithEvents lvPersonen As New ListView
    Friend WithEvents tsPersonen As New ToolStrip
    Friend WithEvents tscbMitarbeiter As New ToolStripComboBox
    Friend WithEvents tsbtnHinzufuegen As New ToolStripButton("Hinzufügen")
    Friend WithEvents tsbtnEntfernen As New ToolStripButton("Entfernen")
    ''' <summary>
    ''' Replaced on every reload by the second result set of sp_get_themaperson; the add button
    ''' takes the Mitarbeiternr of the row at the combo's selected index, so no code may reorder the
    ''' combo or this table on its own.
    ''' </summary>
    Private Mitarbeiterdaten As New DataTable
    Private mThemaNr As Integer
    Private mShow_Toolbar As Boolean = True

    Public Property ConnectionString As String
    Public Property Mitarbeiternr As Integer
    Public Property TempFilePath As String
    Public Property Doktype As Integer

    Public Property ThemaNr() As Integer
        Get
            Return mThemaNr
        End Get
        Set(ByVal value As Integer)
            ' The reload runs at once, so ConnectionString must be set before ThemaNr; with it
            ' still empty both lists are only cleared, and ThemaNr must be set again later to
            ' load.
            mThemaNr = value
            Refresh_Personen()
        End Set
    End Property

    Public Property Show_Toolbar() As Boolean
        Get
            Return mShow_Toolbar
        End Get
        Set(ByVal value As Boolean)
            mShow_Toolbar = value
            tsPersonen.Visible = value
        End Set
    End Property

    Public Sub New()
        lvPersonen.View = View.Details
        lvPersonen.FullRowSelect = True
        lvPersonen.MultiSelect = False
        lvPersonen.Columns.Add("Name", 150)
        lvPersonen.Columns.Add("Vorname", 150)
        lvPersonen.Columns.Add("Tgnummer", 100)
        lvPersonen.Dock = DockStyle.Fill
        tscbMitarbeiter.DropDownStyle = ComboBoxStyle.DropDownList
        tscbMitarbeiter.Width = 200
        tsPersonen.Items.AddRange(New ToolStripItem() {tscbMitarbeiter, tsbtnHinzufuegen, tsbtnEntfernen})
        Me.Controls.Add(lvPersonen)
        Me.Controls.Add(tsPersonen)
    End Sub

    ''' <summary>
    ''' Lists the linked persons and offers the active employees not yet linked for adding.
    ''' </summary>
    Private Sub Refresh_Personen()
        ' Both lists are cleared before the connection check, so an unset connection string leaves
        ' the control empty instead of showing another topic's persons.
        lvPersonen.Items.Clear()
        tscbMitarbeiter.Items.Clear()
        If String.IsNullOrEmpty(ConnectionString) Then Exit Sub
        Dim sql_cmd As New SqlCommand("sp_get_themaperson")
        sql_cmd.Parameters.Add("@Themanr", SqlDbType.Int, 4).Value = mThemaNr
        ' Runs on a connection of its own and expects two result sets: table 0 the persons linked
        ' to the topic, table 1 the employees offered for adding.
        Dim ds As DataSet = Ausfuehren(sql_cmd, ConnectionString)
        For Each row As DataRow In ds.Tables(0).Rows
            Dim item As ListViewItem = lvPersonen.Items.Add(row("Name").ToString)
            item.SubItems.Add(row("Vorname").ToString)
            item.SubItems.Add(row("Tgnummer").ToString)
            ' Tag carries the Mitarbeiternr as an object; removal passes it to the Integer
            ' parameter of Person_Aendern.
            item.Tag = row("Mitarbeiternr")
        Next
        ' The combo's entries follow the rows of Mitarbeiterdaten one to one.
        Mitarbeiterdaten = ds.Tables(1)
        For Each row As DataRow In Mitarbeiterdaten.Rows
            tscbMitarbeiter.Items.Add(row("Name").ToString & " " & row("Vorname").ToString)
        Next
    End Sub

    Private Sub Person_Aendern(ByVal sql_cmd As SqlCommand, ByVal Personnr As Integer)
        sql_cmd.Parameters.Add("@Themanr", SqlDbType.Int, 4).Value = mThemaNr
        sql_cmd.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4).Value = Personnr
        Ausfuehren(sql_cmd, ConnectionString)
        ' The reload keeps the combo and Mitarbeiterdaten aligned after every change.
        Refresh_Personen()
    End Sub

    Private Sub tsbtnHinzufuegen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnHinzufuegen.Click
        ' SelectedIndex is -1 while nothing is picked, which would not address a row.
        If tscbMitarbeiter.SelectedIndex < 0 Then Exit Sub
        Dim sql_cmd As New SqlCommand("sp_insert_themaperson")
        sql_cmd.Parameters.Add("@Mutierer", SqlDbType.Int, 4).Value = Mitarbeiternr
        ' Example: the third combo entry (index 2) adds the employee in row 2 of Mitarbeiterdaten.
        Person_Aendern(sql_cmd, Mitarbeiterdaten.Rows(tscbMitarbeiter.SelectedIndex)("Mitarbeiternr"))
    End Sub

    Private Sub tsbtnEntfernen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnEntfernen.Click
        ' MultiSelect is off, so at most one person is selected and only that one is removed.
        If lvPersonen.SelectedItems.Count = 0 Then Exit Sub
        Person_Aendern(New SqlCommand("sp_delete_themaperson"), lvPersonen.SelectedItems(0).Tag)
    End Sub
End Class
End Namespace
