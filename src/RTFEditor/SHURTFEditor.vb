Namespace RTFEditor
''' <summary>
''' Rich-text editor for one RTF file, the path in Document: set_Dokument loads it, editing raises
''' RTFText_Changed, Save_Extended (and the save button) writes it back and raises
''' SaveExtended_Clicked with the file name and the plain text. Show_Filefunctions shows the
''' open and save-as buttons.
''' </summary>
Public Class SHURTFEditor
    Inherits UserControl

    Public Event RTFText_Changed()
    Public Event SaveExtended_Clicked(ByVal filename As String, ByVal rtftext As String)

    Friend WithEvents rtbText As New RichTextBox
    Friend WithEvents tsEditor As New ToolStrip
    Friend WithEvents tsbtnSpeichern As New ToolStripButton("Speichern")
    Friend WithEvents tsbtnOeffnen As New ToolStripButton("Öffnen")
    Friend WithEvents tsbtnSpeichernUnter As New ToolStripButton("Speichern unter")
    Private mShow_Filefunctions As Boolean = True
    Private Laden As Boolean

    Public Property Document As String

    Public Property Show_Filefunctions() As Boolean
        Get
            Return mShow_Filefunctions
        End Get
        Set(ByVal value As Boolean)
            mShow_Filefunctions = value
            tsbtnOeffnen.Visible = value
            tsbtnSpeichernUnter.Visible = value
        End Set
    End Property

    Public Sub New()
        rtbText.Dock = DockStyle.Fill
        tsEditor.Items.AddRange(New ToolStripItem() {tsbtnSpeichern, tsbtnOeffnen, tsbtnSpeichernUnter})
        Me.Controls.Add(rtbText)
        Me.Controls.Add(tsEditor)
    End Sub

    ''' <summary>
    ''' Loads Document without raising RTFText_Changed. A missing or empty file (a record without
    ''' document) gives an empty editor.
    ''' </summary>
    Public Sub set_Dokument()
        Laden = True
        Try
            rtbText.LoadFile(Document, RichTextBoxStreamType.RichText)
        Catch ex As Exception
            rtbText.Clear()
        End Try
        Laden = False
    End Sub

    Public Sub Save_Extended()
        If Document Is Nothing Then Return
        rtbText.SaveFile(Document, RichTextBoxStreamType.RichText)
        RaiseEvent SaveExtended_Clicked(Document, rtbText.Text)
    End Sub

    Private Sub rtbText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbText.TextChanged
        If Not Laden Then RaiseEvent RTFText_Changed()
    End Sub

    Private Sub tsbtnSpeichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnSpeichern.Click
        Save_Extended()
    End Sub

    ''' <summary>
    ''' Replaces the text with an RTF file; this counts as an edit of Document.
    ''' </summary>
    Private Sub tsbtnOeffnen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnOeffnen.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "RTF-Dateien (*.rtf)|*.rtf"
        If dlg.ShowDialog = DialogResult.OK Then rtbText.LoadFile(dlg.FileName, RichTextBoxStreamType.RichText)
        dlg.Dispose()
    End Sub

    Private Sub tsbtnSpeichernUnter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnSpeichernUnter.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "RTF-Dateien (*.rtf)|*.rtf"
        If dlg.ShowDialog = DialogResult.OK Then rtbText.SaveFile(dlg.FileName, RichTextBoxStreamType.RichText)
        dlg.Dispose()
    End Sub
End Class
End Namespace
