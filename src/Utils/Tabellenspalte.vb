Namespace Utils
    ''' <summary>
    ''' Lays out a grid's columns from the rows of Globals.Spaltendaten (table Spalten, loaded by
    ''' the start) whose Tabelle is the grid's key: Tabellenspalte is the data column, Spalte the
    ''' caption, Breite the width, Reihenfolge the order and Aktiv whether it is shown.
    ''' </summary>
    Public Class Tabellenspalte

        ''' <summary>
        ''' Called right after the grid is bound to data; binds it again in the new column order.
        ''' With bNurErfasste the columns that have no row are hidden (keys the grid only needs for
        ''' lookups); without, they stay shown.
        ''' </summary>
        Public Sub Spaltentitel_aktualisieren(ByVal grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal tabelle As String, ByVal data As DataTable, ByVal bNurErfasste As Boolean)
            Dim spalten() As DataRow = Globals.Spaltendaten.Select("Tabelle = '" & tabelle & "'", "Reihenfolge")
            Dim ordinal As Integer = 0
            For Each spalte As DataRow In spalten
                If data.Columns.Contains(spalte("Tabellenspalte")) Then
                    data.Columns(spalte("Tabellenspalte")).SetOrdinal(ordinal)
                    ordinal += 1
                End If
            Next
            ' The grid takes the column order when it is bound, and the callers bind before.
            grid.DataSource = data
            For Each column As DataColumn In data.Columns
                Dim name As String = column.ColumnName
                Dim gefunden() As DataRow = Globals.Spaltendaten.Select("Tabelle = '" & tabelle & "' AND Tabellenspalte = '" & name & "'")
                If gefunden.Length = 0 Then
                    If bNurErfasste Then grid.Splits(0).DisplayColumns(name).Visible = False
                Else
                    grid.Splits(0).DisplayColumns(name).Width = gefunden(0)("Breite")
                    grid.Splits(0).DisplayColumns(name).Visible = gefunden(0)("Aktiv")
                    grid.Columns(name).Caption = gefunden(0)("Spalte")
                End If
            Next
        End Sub
    End Class
End Namespace
