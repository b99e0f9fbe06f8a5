Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' Base of the generated entity classes: holds the connection the CRUD members run on, the
    ''' procedures' error code and the affected row count. Without a provider the class works on
    ''' its own connection to Globals.sConnectionString and opens and closes it per call.
    ''' </summary>
    Public Class clsDBInteractionBase
        Implements IDisposable
        Implements ICommonDBAccess

#Region " Members "
        Protected m_scoMainConnection As SqlConnection
        Protected m_iErrorCode As SqlInt32
        Protected m_bMainConnectionIsCreatedLocal As Boolean
        Protected m_cpMainConnectionProvider As clsConnectionProvider
        Protected m_iRowsAffected As Integer
        Private m_bIsDisposed As Boolean
#End Region

        Public Sub New()
            m_scoMainConnection = New SqlConnection(Globals.sConnectionString)
            m_bMainConnectionIsCreatedLocal = True
            m_cpMainConnectionProvider = Nothing
            m_iErrorCode = New SqlInt32(LLBLError.AllOk)
            m_bIsDisposed = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_bIsDisposed Then Exit Sub
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Dispose()
            End If
            m_cpMainConnectionProvider = Nothing
            m_scoMainConnection = Nothing
            m_bIsDisposed = True
        End Sub

#Region " Class Interface "
        Public Overridable Function Insert() As Boolean Implements ICommonDBAccess.Insert
            Return False
        End Function

        Public Overridable Function Update() As Boolean Implements ICommonDBAccess.Update
            Return False
        End Function

        Public Overridable Function Delete() As Boolean Implements ICommonDBAccess.Delete
            Return False
        End Function

        Public Overridable Function SelectOne() As DataTable Implements ICommonDBAccess.SelectOne
            Return Nothing
        End Function

        Public Overridable Function SelectAll() As DataTable Implements ICommonDBAccess.SelectAll
            Return Nothing
        End Function
#End Region

        ''' <summary>
        ''' Runs the procedure named in scmCommand.CommandText with the parameters set there and
        ''' @iErrorCode on the main connection, opening a closed one for the call only, in the
        ''' provider's pending transaction. With dtReturn the rows are filled in and Laden gets the
        ''' first one, if any; without, m_iRowsAffected counts the changed rows. Every error, an
        ''' error code other than 0 included, is thrown as "sStelle::Error occured." (sStelle being
        ''' "class::method"). Disposes scmCommand.
        ''' </summary>
        Protected Function Prozedur_Ausfuehren(ByVal scmCommand As SqlCommand, ByVal sStelle As String, Optional ByVal dtReturn As DataTable = Nothing, Optional ByVal Laden As Action(Of DataRow) = Nothing) As Boolean
            Dim sProzedur As String = scmCommand.CommandText
            scmCommand.CommandText = "dbo.[" & sProzedur & "]"
            scmCommand.CommandType = CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection
            Dim bOeffnen As Boolean = m_scoMainConnection.State <> ConnectionState.Open
            Try
                scmCommand.Parameters.Add("@iErrorCode", SqlDbType.Int, 4).Direction = ParameterDirection.Output
                If bOeffnen Then m_scoMainConnection.Open()
                If Not m_bMainConnectionIsCreatedLocal AndAlso m_cpMainConnectionProvider.bIsTransactionPending Then
                    scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                If dtReturn Is Nothing Then
                    m_iRowsAffected = scmCommand.ExecuteNonQuery()
                Else
                    Using sdaSqlDataAdapter As New SqlDataAdapter(scmCommand)
                        sdaSqlDataAdapter.Fill(dtReturn)
                    End Using
                End If
                m_iErrorCode = New SqlInt32(CInt(scmCommand.Parameters("@iErrorCode").Value))
                If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
                    Throw New Exception("Stored Procedure '" & sProzedur & "' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                If Laden IsNot Nothing AndAlso dtReturn.Rows.Count > 0 Then Laden(dtReturn.Rows(0))
                Return True
            Catch ex As Exception
                Throw New Exception(sStelle & "::Error occured.", ex)
            Finally
                If bOeffnen Then m_scoMainConnection.Close()
                scmCommand.Dispose()
            End Try
        End Function

#Region " Class Property Declarations "
        ''' <summary>
        ''' Makes the class run on the provider's connection (and its transaction) from now on.
        ''' </summary>
        Public WriteOnly Property cpMainConnectionProvider() As clsConnectionProvider
            Set(ByVal Value As clsConnectionProvider)
                If Value Is Nothing Then
                    Throw New ArgumentNullException("cpMainConnectionProvider", "Nothing passed as value to this property which is not allowed.")
                End If
                If m_bMainConnectionIsCreatedLocal AndAlso Not m_scoMainConnection Is Nothing Then
                    m_scoMainConnection.Dispose()
                End If
                m_scoMainConnection = Value.scoDBConnection
                m_bMainConnectionIsCreatedLocal = False
                m_cpMainConnectionProvider = Value
            End Set
        End Property

        Public ReadOnly Property iErrorCode() As SqlInt32
            Get
                Return m_iErrorCode
            End Get
        End Property

        Public ReadOnly Property iRowsAffected() As Integer
            Get
                Return m_iRowsAffected
            End Get
        End Property
#End Region
    End Class
End Namespace
