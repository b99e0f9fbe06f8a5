Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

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
            Dim scmCommand As New SqlCommand("dbo.[pr_Pendenzstatus_SelectAll]", m_scoMainConnection)
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim dtReturn As New DataTable("Pendenzstatus")
            Dim sdaSqlDataAdapter As New SqlDataAdapter(scmCommand)
            Try
                scmCommand.Parameters.Add("@iErrorCode", SqlDbType.Int, 4).Direction = ParameterDirection.Output
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                    scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                ' Fill opens a closed provider connection for the call and closes it again.
                sdaSqlDataAdapter.Fill(dtReturn)
                m_iErrorCode = New SqlInt32(CInt(scmCommand.Parameters("@iErrorCode").Value))
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Pendenzstatus_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                Return dtReturn
            Catch ex As Exception
                Throw New Exception("clsPendenzstatus::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                sdaSqlDataAdapter.Dispose()
            End Try
        End Function
    End Class
End Namespace
