Imports System.Data.SqlClient
Imports System.IO

Namespace ThemenDokumente
''' <summary>
''' The documents stored in the database for one record: ThemaNr is its number, Doktype its kind
''' (1 topic, 2 communication variant, 3 development entry). Setting either reloads the list once
''' ConnectionString is set. A document is opened as a copy in TempFilePath.
''' </summary>
Public Class Dokumente
    Inherits UserControl

    Friend WithEvents lvDokumente As New ListView
    Friend WithEvents tsDokumente As New ToolStrip
    Friend WithEvents tsbtnHinzufuegen As New ToolStripButton("Hinzufügen")
    Friend WithEvents tsbtnOeffnen As New ToolStripButton("Öffnen")
    Friend WithEvents tsbtnLoeschen As New ToolStripButton("Löschen")
    Private mThemaNr As Integer
    ''' <summary>
    ''' Setting ThemaNr and then Doktype queries twice; the first query still uses the previous
    ''' Doktype.
    ''' </summary>
    Private mDoktype As Integer

    Public Property ConnectionString As String
    Public Property Mitarbeiternr As Integer
    ''' <summary>
    ''' The opened copy is written here under the stored file name.
    ''' </summary>
    Public Property TempFilePath As String

    Public Property ThemaNr() As Integer
        Get
            Return mThemaNr
        End Get
        Set(ByVal value As Integer)
            mThemaNr = value
            Refresh_Dokumente()
        End Set
    End Property

    Public Property Doktype() As Integer
        Get
            Return mDoktype
        End Get
        Set(ByVal value As Integer)
            mDoktype = value
            Refresh_Dokumente()
        End Set
    End Property

    Public Sub New()
        lvDokumente.View = View.Details
        lvDokumente.FullRowSelect = True
        lvDokumente.MultiSelect = False
        lvDokumente.Columns.Add("Dokument", 200)
        lvDokumente.Columns.Add("Erstellt am", 120)
        lvDokumente.Dock = DockStyle.Fill
        tsDokumente.Items.AddRange(New ToolStripItem() {tsbtnHinzufuegen, tsbtnOeffnen, tsbtnLoeschen})
        Me.Controls.Add(lvDokumente)
        Me.Controls.Add(tsDokumente)
    End Sub

    Private Sub Refresh_Dokumente()
        lvDokumente.Items.Clear()
        ' Without a connection string the list stays empty and no query runs.
        If String.IsNullOrEmpty(ConnectionString) Then Exit Sub
        Dim sql_cmd As New SqlCommand("sp_get_dokumente")
        sql_cmd.Parameters.Add("@Keyvalue", SqlDbType.Int, 4).Value = mThemaNr
        sql_cmd.Parameters.Add("@Doktype", SqlDbType.Int, 4).Value = mDoktype
        For Each row As DataRow In Ausfuehren(sql_cmd, ConnectionString).Tables(0).Rows
            Dim item As ListViewItem = lvDokumente.Items.Add(row("Dateiname").ToString)
            item.SubItems.Add(row("Erstellt_am").ToString)
            ' Tag holds the Dokumentnr that opening and deleting pass on.
            item.Tag = row("Dokumentnr")
        Next
    End Sub

    ''' <summary>
    ''' Stores the bytes of the file under its name for the current record.
    ''' </summary>
    Friend Sub Datei_Hinzufuegen(ByVal Dateiname As String)
        Dim sql_cmd As New SqlCommand("sp_insert_dokument")
        sql_cmd.Parameters.Add("@Keyvalue", SqlDbType.Int, 4).Value = mThemaNr
        sql_cmd.Parameters.Add("@Doktype", SqlDbType.Int, 4).Value = mDoktype
        ' Only the name without folder is stored. Example: C:\Daten\Bericht.docx is saved as
        ' Bericht.docx, which later names the copy in TempFilePath.
        sql_cmd.Parameters.Add("@Dateiname", SqlDbType.VarChar, 255).Value = Path.GetFileName(Dateiname)
        ' Size -1 sends the parameter as varbinary(max); the whole file is read into memory first.
        sql_cmd.Parameters.Add("@Dokument", SqlDbType.VarBinary, -1).Value = File.ReadAllBytes(Dateiname)
        sql_cmd.Parameters.Add("@Mutierer", SqlDbType.Int, 4).Value = Mitarbeiternr
        Ausfuehren(sql_cmd, ConnectionString)
        Refresh_Dokumente()
    End Sub

    ''' <summary>
    ''' Writes the document under its own name into TempFilePath and opens it with the program the
    ''' system assigns to it.
    ''' </summary>
    Friend Sub Dokument_Oeffnen(ByVal Dokumentnr As Integer)
        Dim sql_cmd As New SqlCommand("sp_get_dokument")
        sql_cmd.Parameters.Add("@Dokumentnr", SqlDbType.Int, 4).Value = Dokumentnr
        ' Takes the first row of the first result set; a Dokumentnr with no row throws here.
        Dim row As DataRow = Ausfuehren(sql_cmd, ConnectionString).Tables(0).Rows(0)
        Dim Dateiname As String = Path.Combine(TempFilePath, row("Dateiname").ToString)
        ' WriteAllBytes replaces an existing file of that name, so two documents both called
        ' Bericht.docx are written to the same path in turn.
        File.WriteAllBytes(Dateiname, row("Dokument"))
        Datei_Oeffnen(Dateiname)
    End Sub

    Friend Sub Dokument_Loeschen(ByVal Dokumentnr As Integer)
        Dim sql_cmd As New SqlCommand("sp_delete_dokument")
        sql_cmd.Parameters.Add("@Dokumentnr", SqlDbType.Int, 4).Value = Dokumentnr
        Ausfuehren(sql_cmd, ConnectionString)
        ' Reloads so the deleted document leaves the list.
        Refresh_Dokumente()
    End Sub

    Private Sub tsbtnHinzufuegen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnHinzufuegen.Click
        Dim dlg As New OpenFileDialog
        ' Cancelling the dialog adds nothing; the dialog is disposed either way.
        If dlg.ShowDialog = DialogResult.OK Then Datei_Hinzufuegen(dlg.FileName)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' The same handler serves the button and a double-click on the list; with nothing selected
    ''' nothing opens.
    ''' </summary>
    Private Sub tsbtnOeffnen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnOeffnen.Click, lvDokumente.DoubleClick
        If lvDokumente.SelectedItems.Count > 0 Then Dokument_Oeffnen(lvDokumente.SelectedItems(0).Tag)
    End Sub

    Private Sub tsbtnLoeschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnLoeschen.Click
        If lvDokumente.SelectedItems.Count = 0 Then Exit Sub
        ' The question names the file from the item's text, and only Yes deletes.
        If MsgBox("Wollen Sie das Dokument """ & lvDokumente.SelectedItems(0).Text & """ löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Dokument_Loeschen(lvDokumente.SelectedItems(0).Tag)
        End If
    End Sub
End Class
End Namespace
