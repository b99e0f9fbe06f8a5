Imports System.Configuration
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
    ''' loads Globals.clsapplication and creates its temp folder if missing.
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
        Return True
    End Function
End Module

''' <summary>
''' The MDI main window; the top screens open in it as children.
''' </summary>
Public Class frmMain
    Inherits Form

    Friend WithEvents MenuStrip1 As New MenuStrip

    Public Sub New()
        Me.IsMdiContainer = True
        Me.Text = "Themenmanagement - " & Globals.clsmitarbeiter.sVorname.ToString & " " & Globals.clsmitarbeiter.sName.ToString
        Me.WindowState = FormWindowState.Maximized
        Me.MainMenuStrip = MenuStrip1
        Me.Controls.Add(MenuStrip1)
    End Sub
End Class
