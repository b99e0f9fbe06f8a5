Option Explicit On
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Module Globals

#Region " Globals "

Public Version As String = "1.0" 'Globale Variable zur Aufnahme der Versionsnummer
Public Versionsdatum As String = "1. Januar 2013" 'Globale Variable zur Aufnahme des Versionsdatums
Public Applikationsdaten As DataTable
Public AppldataRow As Integer
''' <summary>
''' Instanzierung der die Mitarbeiter class und Übernahme der globalen Infos der aktuell angemeldeten Person
''' </summary>
''' <remarks></remarks>
Public clsmitarbeiter As New Themenmanagement.DB.clsMitarbeiter
Public clsapplication As New Themenmanagement.DB.clsApplication


Public sConnectionString As String
Public conn As New Themenmanagement.DB.clsConnectionProvider
Public ConnectionFileName As String = ""
Public dbconn As New Themenmanagement.DB.DB_Connection

Public SecurityDaten As New DataSet
Public Spaltendaten As New DataTable
Public ToolTipDaten As New DataSet
Public Set_ToolTips As Boolean = False


Function ApplicationPath() As String
    Return Path.GetDirectoryName([System].Reflection.Assembly.GetEntryAssembly.Location) & "\"
End Function

Public WithEvents MyEventHandler As New Themenmanagement.MyGenericEventHandler
#End Region
End Module

Public Enum DrawStyles
    Hue
    Saturation
    Brightness
    Red
    Green
    Blue
End Enum
