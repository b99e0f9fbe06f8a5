Imports System.Data.SqlClient

''' <summary>
''' Shows one task (Pendenz) of a topic: title, text, Termin, state and active. OK saves and
''' closes, Abbrechen closes without saving; read-only shows the task without letting it change.
''' Closing raises Globals.MyEventHandler.PendenzClosed.
''' </summary>
Public Class frmPendenz
    Inherits Form

    Friend WithEvents txtTitel As New TextBox
    Friend WithEvents txtText As New TextBox
    Friend WithEvents dtTermin As New DateTimePicker
    Friend WithEvents cbboxStatus As New ComboBox
    Friend WithEvents cbAktiv As New CheckBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnAbbrechen As New Button
    Private Pendenznr As Integer

    ''' <summary>
    ''' themanr and flag are given by the callers but not needed: the task row holds its topic.
    ''' </summary>
    Public Sub New(ByVal pendenznr As Integer, ByVal themanr As Integer, ByVal FormReadonly As Boolean, ByVal flag As Boolean)
        Me.Pendenznr = pendenznr
        Me.Text = "Pendenz"
        Me.Size = New Size(460, 360)
        Me.MinimumSize = Me.Size
        Me.StartPosition = FormStartPosition.CenterParent
        Dim tbl As New TableLayoutPanel
        tbl.Dock = DockStyle.Fill
        tbl.ColumnCount = 2
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90))
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        txtText.Multiline = True
        txtText.ScrollBars = ScrollBars.Vertical
        txtText.AcceptsReturn = True
        dtTermin.Format = DateTimePickerFormat.Short
        cbboxStatus.DropDownStyle = ComboBoxStyle.DropDownList
        Dim felder() As Control = {txtTitel, txtText, dtTermin, cbboxStatus, cbAktiv}
        Dim titel() As String = {"Titel", "Beschreibung", "Termin", "Status", "Aktiv"}
        For i As Integer = 0 To felder.Length - 1
            ' The text takes the height the other rows leave.
            tbl.RowStyles.Add(If(i = 1, New RowStyle(SizeType.Percent, 100), New RowStyle(SizeType.AutoSize)))
            tbl.Controls.Add(New Label With {.Text = titel(i), .AutoSize = True, .Margin = New Padding(3, 6, 3, 3)}, 0, i)
            felder(i).Dock = DockStyle.Fill
            felder(i).Enabled = Not FormReadonly
            tbl.Controls.Add(felder(i), 1, i)
        Next
        Dim knoepfe As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        btnAbbrechen.Text = "Abbrechen"
        btnOK.Text = "OK"
        btnOK.Enabled = Not FormReadonly
        knoepfe.Controls.Add(btnAbbrechen)
        knoepfe.Controls.Add(btnOK)
        Me.Controls.Add(tbl)
        Me.Controls.Add(knoepfe)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnAbbrechen

        Dim status As New DB.clsPendenzstatus
        status.cpMainConnectionProvider = conn
        cbboxStatus.DataSource = status.SelectAll()
        cbboxStatus.DisplayMember = "Bezeichnung"
        cbboxStatus.ValueMember = "Pendenzstatusnr"
        Get_Data()
    End Sub

    Private Sub Get_Data()
        Dim cmd As New SqlCommand("dbo.[sp_get_pendenz]")
        cmd.Parameters.Add("@Pendenznr", SqlDbType.Int, 4).Value = Pendenznr
        Dim row As DataRow = Ausfuehren(cmd, sConnectionString).Tables(0).Rows(0)
        txtTitel.Text = row("Titel").ToString
        txtText.Text = row("Text").ToString
        If Not IsDBNull(row("Termin")) Then dtTermin.Value = row("Termin")
        If Not IsDBNull(row("PendenzStatusNr")) Then cbboxStatus.SelectedValue = row("PendenzStatusNr")
        cbAktiv.Checked = row("Aktiv") = True
    End Sub

    Private Sub Save_Data()
        Dim cmd As New SqlCommand("dbo.[sp_update_pendenz]")
        cmd.Parameters.Add("@Pendenznr", SqlDbType.Int, 4).Value = Pendenznr
        cmd.Parameters.Add("@Titel", SqlDbType.VarChar, 255).Value = txtTitel.Text
        cmd.Parameters.Add("@Text", SqlDbType.VarChar, 4096).Value = txtText.Text
        cmd.Parameters.Add("@Termin", SqlDbType.DateTime).Value = dtTermin.Value.Date
        cmd.Parameters.Add("@Pendenzstatusnr", SqlDbType.Int, 4).Value = cbboxStatus.SelectedValue
        cmd.Parameters.Add("@Aktiv", SqlDbType.Bit).Value = cbAktiv.Checked
        cmd.Parameters.Add("@Mutierer", SqlDbType.Int, 4).Value = Globals.clsmitarbeiter.iMitarbeiternr.Value
        Ausfuehren(cmd, sConnectionString)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Save_Data()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub frmPendenz_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Globals.MyEventHandler.PendenzClosed()
    End Sub
End Class
