Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' The program's start: reads the connection setting, logs in the current user, loads the
''' application settings and opens the MDI main window.
''' </summary>
Module Start

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If Not Anmelden() Then
            MsgBox("Sie sind nicht als Mitarbeiter erfasst. Das Programm wird beendet.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' Sets Globals.sConnectionString from the config file and makes the employee whose Tgnummer
    ''' is the user name (or sUsername) Globals.clsmitarbeiter; False for an unknown user. Then
    ''' loads Globals.clsapplication and creates its temp folder if missing, and the employee's
    ''' rights and the grid column titles.
    ''' </summary>
    Function Anmelden(Optional ByVal sUsername As String = "") As Boolean
        Globals.sConnectionString = ConfigurationManager.ConnectionStrings("Themenmanagement").ConnectionString
        Dim m As New DB.MyMitarbeiter
        m.cpMainConnectionProvider = Globals.conn
        If Not m.Anmelden(sUsername) Then Return False
        Globals.clsmitarbeiter = m

        Globals.clsapplication.cpMainConnectionProvider = Globals.conn
        Globals.clsapplication.iApplikationnr = 1
        Globals.clsapplication.SelectOne()
        Directory.CreateDirectory(Globals.clsapplication.sTmp_filepath.Value)

        ' The rights of the employee's roles (Utils.MySecurity) and the grid column titles
        ' (Utils.Tabellenspalte).
        Dim da As New SqlDataAdapter("dbo.[sp_get_security]", Globals.sConnectionString)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        da.SelectCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int).Value = m.iMitarbeiternr.Value
        Globals.SecurityDaten.Tables.Clear()
        da.Fill(Globals.SecurityDaten, "Security")
        da = New SqlDataAdapter("dbo.[sp_get_spalten]", Globals.sConnectionString)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        Globals.Spaltendaten = New DataTable("Spalten")
        da.Fill(Globals.Spaltendaten)
        Return True
    End Function
End Module

''' <summary>
''' The MDI main window; the top screens open in it as children.
''' </summary>
Public Class frmMain
    Inherits Form

    Friend WithEvents MenuStrip1 As New MenuStrip
    Friend WithEvents mnuThemen As New ToolStripMenuItem("Themen")
    Friend WithEvents mnuKernbotschaften As New ToolStripMenuItem("Kernbotschaften")

    Public Sub New()
        Me.IsMdiContainer = True
        Me.Text = "Themenmanagement - " & Globals.clsmitarbeiter.sVorname.ToString & " " & Globals.clsmitarbeiter.sName.ToString
        Me.Size = New Size(1280, 900)
        Me.WindowState = FormWindowState.Maximized
        Me.MainMenuStrip = MenuStrip1
        Me.Controls.Add(MenuStrip1)
        MenuStrip1.Items.Add(mnuThemen)
        MenuStrip1.Items.Add(mnuKernbotschaften)
    End Sub

    Private Sub mnuThemen_Click(sender As Object, e As EventArgs) Handles mnuThemen.Click
        Dim frm As New frmThemenübersicht
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub mnuKernbotschaften_Click(sender As Object, e As EventArgs) Handles mnuKernbotschaften.Click
        Dim frm As New frmKB_Presentation
        frm.MdiParent = Me
        frm.Show()
    End Sub
End Class
