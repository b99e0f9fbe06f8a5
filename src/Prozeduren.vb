Imports System.Data.SqlClient

''' <summary>
''' Runs stored procedures outside the entity classes: no error code, no transaction.
''' </summary>
Module Prozeduren
    ''' <summary>
    ''' Runs the procedure of sql_cmd on a connection of its own to sConnectionString and returns
    ''' its result sets, one table each (none for a procedure that only writes).
    ''' </summary>
    Friend Function Ausfuehren(ByVal sql_cmd As SqlCommand, ByVal sConnectionString As String) As DataSet
        Dim ds As New DataSet
        Using connection As New SqlConnection(sConnectionString)
            Using da As SqlDataAdapter = Adapter(sql_cmd, connection)
                da.Fill(ds)
            End Using
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Fills the first result set of the procedure of sql_cmd into dtReturn and returns it; a
    ''' closed connection is opened for the call only.
    ''' </summary>
    Friend Function Lesen(ByVal sql_cmd As SqlCommand, ByVal connection As SqlConnection, ByVal dtReturn As DataTable) As DataTable
        Using da As SqlDataAdapter = Adapter(sql_cmd, connection)
            da.Fill(dtReturn)
        End Using
        Return dtReturn
    End Function

    Private Function Adapter(ByVal sql_cmd As SqlCommand, ByVal connection As SqlConnection) As SqlDataAdapter
        sql_cmd.Connection = connection
        sql_cmd.CommandType = CommandType.StoredProcedure
        Return New SqlDataAdapter(sql_cmd)
    End Function
End Module
