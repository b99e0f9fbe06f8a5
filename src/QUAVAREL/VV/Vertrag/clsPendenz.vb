Imports System.Data.SqlClient

Namespace QUAVAREL.VV.Vertrag
    ''' <summary>
    ''' Creates and removes the tasks (Pendenzen) of a topic; frmPendenz edits their fields.
    ''' </summary>
    Public Class clsPendenz

        ''' <summary>
        ''' Inserts an active task of topic themanr in the first state, due today, under a new
        ''' number from the "Pendenz" key sequence, and returns that number.
        ''' </summary>
        Public Function Add_New(ByVal themanr As Integer) As Integer
            Dim key As New DB.clsMyKey_Tabelle
            key.cpMainConnectionProvider = conn
            Dim neunr As Integer = key.get_dbkey("Pendenz")
            key.Dispose()
            Dim cmd As New SqlCommand("sp_insert_pendenz")
            cmd.Parameters.Add("@Pendenznr", SqlDbType.Int, 4).Value = neunr
            cmd.Parameters.Add("@Themanr", SqlDbType.Int, 4).Value = themanr
            Ausfuehren(cmd)
            Return neunr
        End Function

        ''' <summary>
        ''' Soft delete: the task is marked inactive and stays in the list, shown struck through.
        ''' </summary>
        Public Sub Delete_Pendenz(ByVal pendenznr As Integer)
            Dim cmd As New SqlCommand("sp_delete_pendenz")
            cmd.Parameters.Add("@Pendenznr", SqlDbType.Int, 4).Value = pendenznr
            Ausfuehren(cmd)
        End Sub

        ''' <summary>
        ''' Runs the procedure of cmd on its own connection, stamped with the logged-in employee.
        ''' </summary>
        Private Sub Ausfuehren(ByVal cmd As SqlCommand)
            cmd.Parameters.Add("@Mutierer", SqlDbType.Int, 4).Value = Globals.clsmitarbeiter.iMitarbeiternr.Value
            Prozeduren.Ausfuehren(cmd, sConnectionString)
        End Sub
    End Class
End Namespace
