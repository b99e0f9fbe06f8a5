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

End Class
End Namespace
