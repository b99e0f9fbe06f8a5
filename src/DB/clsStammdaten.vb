' Runs lookup stored procedures against the database named by sConnectionString and hands back the
' first result table. Each method builds its own command, connection and adapter, fills a
' throwaway DataSet, and releases all of them in Finally whether or not the call succeeded.
' Get_Stammdaten passes the employee number held in Globals.clsmitarbeiter with a table name and a
' sort order, while Get_Gremium passes a type and a subtype.
Imports System.Data.SqlClient

Namespace DB
Public Class clsStammdaten

    ''' <summary>
    ''' On any error, including a result that has no table at all, the message is shown in a box and
    ''' the caller gets Nothing.
    ''' </summary>
    Public Function Get_Stammdaten(ByVal Tabelle As String, ByVal orderby As String) As DataTable

        Dim sql_cmd As New SqlCommand
        Dim connection As New SqlClient.SqlConnection
        Dim da As New SqlClient.SqlDataAdapter("", connection)
        Dim ds As New DataSet

        sql_cmd.CommandText = "sp_get_stammdaten"
        sql_cmd.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        sql_cmd.Parameters.Add("@Tabelle", SqlDbType.VarChar, 255)
        sql_cmd.Parameters.Add("@Orderby", SqlDbType.VarChar, 255)

        ' Parameters are filled by index, so this order must match the order of the Add calls
        ' above.
        sql_cmd.Parameters(0).Value = Globals.clsmitarbeiter.iMitarbeiternr.Value
        sql_cmd.Parameters(1).Value = Tabelle
        sql_cmd.Parameters(2).Value = orderby

        sql_cmd.CommandType = CommandType.StoredProcedure
        sql_cmd.Connection = connection
        Try

            ' The connection string is set inside Try, so a bad string is reported like any other
            ' failure and the objects are still released.
            connection.ConnectionString = sConnectionString
            connection.Open()
            da.SelectCommand = sql_cmd
            da.Fill(ds)

            Return ds.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connection.Close()
            da.Dispose()
            ds.Dispose()
            sql_cmd.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' On an error the message is shown, and the caller gets Nothing.
    ''' </summary>
    Public Function Get_Gremium(ByVal type As Integer, ByVal subtype As Integer) As DataTable

        Dim sql_cmd As New SqlCommand
        Dim connection As New SqlClient.SqlConnection
        Dim da As New SqlClient.SqlDataAdapter("", connection)
        Dim ds As New DataSet

        sql_cmd.CommandText = "dbo.sp_get_gremium"
        sql_cmd.Parameters.Add("@type", SqlDbType.Int, 4)
        sql_cmd.Parameters.Add("@subtype", SqlDbType.Int, 4)

        sql_cmd.Parameters(0).Value = type
        sql_cmd.Parameters(1).Value = subtype

        sql_cmd.CommandType = CommandType.StoredProcedure
        sql_cmd.Connection = connection
        Try

            connection.ConnectionString = sConnectionString
            connection.Open()
            da.SelectCommand = sql_cmd
            da.Fill(ds)

            Return ds.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connection.Close()
            da.Dispose()
            ds.Dispose()
            sql_cmd.Dispose()
        End Try
    End Function

End Class
End Namespace
