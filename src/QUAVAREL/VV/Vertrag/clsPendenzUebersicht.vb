Imports System.Data.SqlClient

Namespace QUAVAREL.VV.Vertrag
    ''' <summary>
    ''' The task list of a topic for the tasks tab of frmDetail.
    ''' </summary>
    Public Class clsPendenzUebersicht

        ''' <summary>
        ''' The tasks of topic themanr in state pendenzstatusnr (-1: every state), inactive ones
        ''' included: Pendenznr, Titel, Text, Termin, Status, PendenzStatusNr, Aktiv and the change
        ''' stamps. Auswahl is always 0 from the screen, which offers no other selection, and is not
        ''' used.
        ''' </summary>
        Public Function Get_Pendenzuebersicht(ByVal Auswahl As Integer, ByVal pendenzstatusnr As Integer, ByVal themanr As Integer) As DataTable
            Dim dt As New DataTable("Pendenzuebersicht")
            Dim connection As New SqlConnection(sConnectionString)
            Dim cmd As New SqlCommand("sp_get_pendenzuebersicht", connection)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Add("@Pendenzstatusnr", SqlDbType.Int, 4).Value = pendenzstatusnr
            cmd.Parameters.Add("@Themanr", SqlDbType.Int, 4).Value = themanr
            Dim da As New SqlDataAdapter(cmd)
            Try
                da.Fill(dt)
            Finally
                da.Dispose()
                cmd.Dispose()
                connection.Dispose()
            End Try
            Return dt
        End Function
    End Class
End Namespace
