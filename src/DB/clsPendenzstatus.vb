Option Explicit On
Imports System.Data.SqlClient

Namespace DB
    ''' <summary>
    ''' The states a task (Pendenz) can be in; only the list of all states is read.
    ''' </summary>
    Public Class clsPendenzstatus
        Inherits clsDBInteractionBase

        ''' <summary>
        ''' Returns every state (Pendenzstatusnr, Bezeichnung, Aktiv) ordered by number. The fields
        ''' of this object are left untouched.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim dtReturn As New DataTable("Pendenzstatus")
            Prozedur_Ausfuehren(New SqlCommand("pr_Pendenzstatus_SelectAll"), "clsPendenzstatus::SelectAll", dtReturn)
            Return dtReturn
        End Function
    End Class
End Namespace
