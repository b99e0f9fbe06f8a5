Imports System.Security.Principal

Namespace DB
Public Class MyMitarbeiter
    Inherits clsMitarbeiter

    Dim ouser As WindowsPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent())

    Private Function Get_Username() As String
        Dim Identitaet As String = ouser.Identity.Name
        ' Drops everything up to the first backslash, so "DOMAIN\name" gives "name". Without a
        ' backslash, IndexOf gives -1 and the whole name is returned.
        Return Identitaet.Substring(Identitaet.IndexOf("\") + 1)
    End Function

    ''' <summary>
    ''' Looks the employee up by Tgnummer, the user name without its domain (or the name given),
    ''' and fills the fields. False when no active employee has that Tgnummer.
    ''' </summary>
    Public Function Anmelden(Optional ByVal sUsername As String = "") As Boolean
        If sUsername = "" Then sUsername = Get_Username()
        Dim scmCommand As New SqlClient.SqlCommand("dbo.[pr_Mitarbeiter_SelectByTgnummer]")
        scmCommand.Parameters.Add("@sTgnummer", SqlDbType.VarChar, 255).Value = sUsername
        Dim dtReturn As DataTable = Lesen(scmCommand, m_scoMainConnection, New DataTable("Mitarbeiter"))
        If dtReturn.Rows.Count = 0 Then Return False
        Fill_Fields(dtReturn.Rows(0))
        Return True
    End Function

End Class
End Namespace
