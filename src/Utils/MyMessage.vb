Imports System.Data.SqlClient

''' <summary>
''' Ids of the Yes/No/Cancel questions of Utils.MyMessage (rows of the table Meldung).
''' </summary>
Public Enum MsgBoxYesNoCancel
    HowToSave_Fragen = 6
End Enum

Namespace Utils
    ''' <summary>
    ''' Asks the user the question with the given id; the texts come from the table Meldung,
    ''' loaded at the first question.
    ''' </summary>
    Public Class MyMessage

        Public Enum Message_IDs
            DeleteItem = 5
        End Enum

        Private Meldungen As DataTable

        Public Function Show_MessageYesNo(ByVal id As Integer) As MsgBoxResult
            Return Show_Message(id, MsgBoxStyle.YesNo)
        End Function

        Public Function Show_MessageYesNoCancel(ByVal id As Integer) As MsgBoxResult
            Return Show_Message(id, MsgBoxStyle.YesNoCancel)
        End Function

        Private Function Show_Message(ByVal id As Integer, ByVal style As MsgBoxStyle) As MsgBoxResult
            If Meldungen Is Nothing Then
                Meldungen = New DataTable("Meldung")
                Dim da As New SqlDataAdapter("dbo.[sp_get_meldungen]", Globals.sConnectionString)
                da.SelectCommand.CommandType = CommandType.StoredProcedure
                da.Fill(Meldungen)
                da.Dispose()
            End If
            Dim row As DataRow = Meldungen.Select("Meldungnr = " & id)(0)
            Return MsgBox(row("Text"), style Or MsgBoxStyle.Question, row("Titel"))
        End Function

        Public Sub dispose()
            If Meldungen IsNot Nothing Then Meldungen.Dispose()
            Meldungen = Nothing
        End Sub
    End Class
End Namespace
