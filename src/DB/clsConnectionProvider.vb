Option Explicit On
Imports System.Data.SqlClient

Namespace DB
    ''' <summary>
    ''' One connection shared by several entity classes. The connection string is taken from
    ''' Globals.sConnectionString whenever the closed connection is handed out. No caller begins a
    ''' transaction, so none is ever pending.
    ''' </summary>
    Public Class clsConnectionProvider

        Private m_scoDBConnection As New SqlConnection

        Public ReadOnly Property scoDBConnection() As SqlConnection
            Get
                If m_scoDBConnection.State = ConnectionState.Closed AndAlso m_scoDBConnection.ConnectionString <> Globals.sConnectionString Then
                    m_scoDBConnection.ConnectionString = Globals.sConnectionString
                End If
                Return m_scoDBConnection
            End Get
        End Property

        ''' <summary>
        ''' Opens the connection unless it is open already.
        ''' </summary>
        Public Sub OpenConnection()
            If scoDBConnection.State <> ConnectionState.Open Then
                m_scoDBConnection.Open()
            End If
        End Sub

        Public Sub CloseConnection(ByVal bCommitPendingTransaction As Boolean)
            m_scoDBConnection.Close()
        End Sub

        Public ReadOnly Property bIsTransactionPending() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property stCurrentTransaction() As SqlTransaction
            Get
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
