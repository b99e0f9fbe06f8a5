Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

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
            Dim scmCommand As New SqlCommand("dbo.[pr_Key_Tabelle_get_dbkey]", m_scoMainConnection)
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim bOpened As Boolean = m_scoMainConnection.State <> ConnectionState.Open
            Try
                scmCommand.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255)).Value = sTabelle
                scmCommand.Parameters.Add(New SqlParameter("@iKey", SqlDbType.Int, 4)).Direction = ParameterDirection.Output
                scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4)).Direction = ParameterDirection.Output
                If bOpened Then m_scoMainConnection.Open()
                If Not m_bMainConnectionIsCreatedLocal AndAlso m_cpMainConnectionProvider.bIsTransactionPending Then
                    scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CInt(scmCommand.Parameters("@iErrorCode").Value))
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Key_Tabelle_get_dbkey' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                Return CLng(scmCommand.Parameters("@iKey").Value)
            Catch ex As Exception
                Throw New Exception("clsKey_Tabelle::get_dbkey::Error occured.", ex)
            Finally
                If bOpened Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try
        End Function
    End Class
End Namespace
