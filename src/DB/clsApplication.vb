Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' The program's settings row (table Applikation), read through pr_Applikation_SelectOne.
    ''' </summary>
    Public Class clsApplication
        Inherits clsDBInteractionBase

        Private m_iApplikationnr As SqlInt32
        Private m_sTmp_filepath As SqlString

        Public Overrides Function SelectOne() As DataTable
            Dim scmCommand As New SqlCommand("dbo.[pr_Applikation_SelectOne]", m_scoMainConnection)
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim dtReturn As New DataTable("Applikation")
            Dim sdaSqlDataAdapter As New SqlDataAdapter(scmCommand)
            Try
                scmCommand.Parameters.Add(New SqlParameter("@iApplikationnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iApplikationnr))
                scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                    scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                sdaSqlDataAdapter.Fill(dtReturn)
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_Applikation_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                If dtReturn.Rows.Count > 0 Then
                    If dtReturn.Rows(0)("Tmp_filepath") Is DBNull.Value Then
                        m_sTmp_filepath = SqlString.Null
                    Else
                        m_sTmp_filepath = CType(dtReturn.Rows(0)("Tmp_filepath"), String)
                    End If
                End If
                Return dtReturn
            Catch ex As Exception
                Throw New Exception("clsApplication::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                sdaSqlDataAdapter.Dispose()
            End Try
        End Function

        Public Property iApplikationnr() As SqlInt32
            Get
                Return m_iApplikationnr
            End Get
            Set(ByVal Value As SqlInt32)
                If Value.IsNull Then Throw New ArgumentOutOfRangeException("iApplikationnr", "iApplikationnr can't be NULL")
                m_iApplikationnr = Value
            End Set
        End Property

        Public Property sTmp_filepath() As SqlString
            Get
                Return m_sTmp_filepath
            End Get
            Set(ByVal Value As SqlString)
                m_sTmp_filepath = Value
            End Set
        End Property
    End Class
End Namespace
