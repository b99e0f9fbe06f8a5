Imports System.Data.SqlClient
Imports System.IO

Namespace KommAuspraegung
''' <summary>
''' One variant of a communication entry: its RTF text in an editor and its documents. The text is
''' kept as the bytes of its RTF file (sp_get/sp_update_auspraegung_text) and as free text for the
''' search (sp_update_freitext, type 2); the variant's row is read and changed through
''' DB.Auspraegung.
''' </summary>
Public Class Kommunikationsauspraegung
    Inherits UserControl

    Friend WithEvents ShuEditor As New RTFEditor.SHURTFEditor
    Friend WithEvents Auspraegungsdokumente As New ThemenDokumente.Dokumente
    Private Auspraegung As New DB.Auspraegung

    Public Property KommunikationAuspraegungnr As Integer
    Public Property Kommunikationnr As Integer
    Public Property ConnectionString As String
    Public Property TempFilePath As String
    Public Property Mitarbeiternr As Integer
    Public Property Doktype As Integer
    Public Property Kommunikationstext_Changed As Boolean

    Public Sub New()
        Me.Name = "Kommunikationsauspraegung"
        ShuEditor.Dock = DockStyle.Fill
        ShuEditor.Show_Filefunctions = False
        Auspraegungsdokumente.Dock = DockStyle.Right
        Auspraegungsdokumente.Width = 280
        Me.Controls.Add(ShuEditor)
        Me.Controls.Add(Auspraegungsdokumente)
    End Sub

    ''' <summary>
    ''' Loads the variant, its text (into a new file in TempFilePath) and its documents.
    ''' </summary>
    Public Sub Refresh_Daten()
        Auspraegung.Get_Kommunikationauspraegung(KommunikationAuspraegungnr)

        Dim sql_cmd As New SqlCommand("sp_get_auspraegung_text")
        sql_cmd.Parameters.Add("@KommunikationAuspraegungnr", SqlDbType.Int, 4).Value = KommunikationAuspraegungnr
        Dim daten As DataTable = Ausfuehren(sql_cmd, ConnectionString).Tables(0)
        ShuEditor.Document = Path.Combine(TempFilePath, "RTF_" & Path.GetRandomFileName() & ".rtf")
        ' Without a stored text the file is not written and the editor starts empty.
        If daten.Rows.Count > 0 Then File.WriteAllBytes(ShuEditor.Document, daten.Rows(0)("Dokument"))
        ShuEditor.set_Dokument()
        Kommunikationstext_Changed = False

        Auspraegungsdokumente.ConnectionString = ConnectionString
        Auspraegungsdokumente.Mitarbeiternr = Mitarbeiternr
        Auspraegungsdokumente.TempFilePath = TempFilePath
        Auspraegungsdokumente.Doktype = Doktype
        Auspraegungsdokumente.ThemaNr = KommunikationAuspraegungnr
    End Sub

    Public Sub Save_rtfdata()
        ShuEditor.Save_Extended()
    End Sub

    Public Sub Discard_Changes()
        Refresh_Daten()
    End Sub

    ''' <summary>
    ''' Asks for a new name and saves it; returns it, or "" on cancel.
    ''' </summary>
    Public Function Change_Description() As String
        Dim s As String = InputBox("Neue Bezeichnung", "Bezeichnung Kommunikation-Ausprägung", Auspraegung.sBezeichnung.ToString)
        If s <> "" Then Bezeichnung_Speichern(s)
        Return s
    End Function

    Friend Sub Bezeichnung_Speichern(ByVal Bezeichnung As String)
        Auspraegung.Get_Kommunikationauspraegung(KommunikationAuspraegungnr)
        Auspraegung.sBezeichnung = Bezeichnung
        Auspraegung.Save_Data()
    End Sub

    ''' <summary>
    ''' Soft delete: the variant stays, inactive.
    ''' </summary>
    Public Sub Delete()
        Auspraegung.Delete_Auspraegung(KommunikationAuspraegungnr)
    End Sub

    Private Sub ShuEditor_RTFText_Changed() Handles ShuEditor.RTFText_Changed
        Kommunikationstext_Changed = True
    End Sub

    ''' <summary>
    ''' Stores the saved RTF file and its plain text (cut to 4096 characters) for the search under
    ''' the topic of the communication entry, and stamps the variant as changed.
    ''' </summary>
    Private Sub ShuEditor_SaveExtended_Clicked(ByVal filename As String, ByVal rtftext As String) Handles ShuEditor.SaveExtended_Clicked
        Dim sql_cmd As New SqlCommand("sp_update_auspraegung_text")
        sql_cmd.Parameters.Add("@KommunikationAuspraegungnr", SqlDbType.Int, 4).Value = KommunikationAuspraegungnr
        sql_cmd.Parameters.Add("@Dokument", SqlDbType.VarBinary, -1).Value = File.ReadAllBytes(filename)
        Ausfuehren(sql_cmd, ConnectionString)

        Dim Kommunikation As New DB.Kommunikation
        Kommunikation.Get_Kommunikation(Kommunikationnr)
        sql_cmd = New SqlCommand("sp_update_freitext")
        sql_cmd.Parameters.Add("@Keyvalue", SqlDbType.Int, 4).Value = KommunikationAuspraegungnr
        sql_cmd.Parameters.Add("@text", SqlDbType.VarChar, 4096).Value = Strings.Left(rtftext, 4096)
        sql_cmd.Parameters.Add("@TYPE", SqlDbType.Int, 4).Value = 2
        sql_cmd.Parameters.Add("@Themanr", SqlDbType.Int, 4).Value = Kommunikation.iThemaNr.Value
        Ausfuehren(sql_cmd, ConnectionString)
        Kommunikation.Dispose()

        Auspraegung.Get_Kommunikationauspraegung(KommunikationAuspraegungnr)
        Auspraegung.Save_Data()
        Kommunikationstext_Changed = False
    End Sub
End Class
End Namespace
