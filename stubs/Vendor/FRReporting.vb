' Stands in for the report engine that _FRReporting._FRReporting drives (it renders a report file with
' the data handed to it). This plain stand-in shows the handed rows in a print preview titled with the
' report's file name; design mode shows the same.

Namespace _FRReporting

    Public Class _FRReporting
        Public Property ConnectionString As String
        Public Property Mitarbeiternr As Integer
        Public Property TempFilePath As String

        ''' <summary>Shows the rows of the first table of data; the other arguments change nothing here.</summary>
        Public Sub Print_Report_With_Data(report As String, parameter1 As String, parameter2 As String, owner As Form, data As DataSet, design As Boolean, preview As Boolean)
            Using grid As New C1.Win.C1TrueDBGrid.C1TrueDBGrid
                grid.DataSource = data.Tables(0)
                grid.PrintInfo.PageHeader = IO.Path.GetFileName(report)
                grid.PrintInfo.PageFooter = "\p / \P"
                grid.PrintInfo.RepeatColumnHeaders = True
                grid.PrintInfo.ShowPreview(owner, grid.PrintInfo.PageHeader)
            End Using
        End Sub
    End Class

End Namespace
