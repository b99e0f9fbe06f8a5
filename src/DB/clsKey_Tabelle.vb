Option Explicit On
Imports System.Data.SqlClient

Namespace DB
    ''' <summary>
    ''' The key table hands out the numbers of new rows, one sequence per table name.
    ''' </summary>
    Public Class clsKey_Tabelle
        Inherits clsDBInteractionBase

        ''' <summary>
        ''' Returns the next number of the sequence named sTabelle. The provider's connection is
        ''' opened for the call when it is closed, and closed again afterwards.
        ''' </summary>
        Public Function get_dbkey(ByVal sTabelle As String) As Long
            Dim scmCommand As New SqlCommand("pr_Key_Tabelle_get_dbkey")
            scmCommand.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255)).Value = sTabelle
            scmCommand.Parameters.Add(New SqlParameter("@iKey", SqlDbType.Int, 4)).Direction = ParameterDirection.Output
            Prozedur_Ausfuehren(scmCommand, "clsKey_Tabelle::get_dbkey")
            Return CLng(scmCommand.Parameters("@iKey").Value)
        End Function
    End Class
End Namespace
