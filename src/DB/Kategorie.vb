' Loads the category hierarchy from the stored procedure sp_get_Kategorien and builds a TreeView
' from it, and also runs the procedures that read topics and secondary categories and that update
' a secondary category. Load_Treeview is the entry point for the tree. It clears the shared
' treedata field, fills it through Load_Treedata, copies the table into a new DataSet with a
' self-relation from id to Parentid, and hands that DataSet to LoadTreeView. LoadTreeView and
' RecursivelyLoadTree then add the nodes depth-first. Every database method catches its own errors
' and shows them in a message box instead of passing them to the caller.
Namespace db
Public Class Kategorie
	Inherits Themenmanagement.DB.clsKategorie
	Public Sub New()
	End Sub
	''' <summary>
	''' Holds the "Tree" table filled by Load_Treedata and read by Load_Treeview. It is cleared
	''' before each load so that Tables(0) is always the newest result.
	''' </summary>
	Private treedata As New DataSet

    Public Sub Load_Treeview(ByRef tree As TreeView)
        treedata.Tables.Clear()
        tree.Nodes.Clear()

        'Treedaten laden
        Load_Treedata()

        'Treeview erstellen
        If treedata.Tables.Count > 0 Then
            Dim oView As DataView
            oView = treedata.Tables(0).DefaultView
            Dim oTable As DataTable
            oTable = oView.Table
            Dim ods As New DataSet
            ' A DataTable can belong to only one DataSet, and the relation must live in the same
            ' DataSet as its table, so a copy is placed in a new DataSet.
            ods.Tables.Add(oTable.Copy)
            If Not ods.Relations.Contains("SelfReferenceRelation") Then
                ' The relation name must match the one used in RecursivelyLoadTree. Parent rows
                ' are matched on id and child rows on Parentid.
                ods.Relations.Add( _
                            "SelfReferenceRelation", _
                            ods.Tables(0).Columns("id"), _
                            ods.Tables(0).Columns("Parentid"))
            End If
            oTable.Dispose()
            oTable = Nothing
            LoadTreeView(ods, tree)
            ods.Dispose()
            ods = Nothing
        End If
        ' This runs even when nothing was loaded.
        tree.ExpandAll()
    End Sub


    ''' <summary>
    ''' The result goes into treedata under the name "Tree", and callers read it from the field.
    ''' </summary>
    Private Function Load_Treedata() As DataTable
        treedata.Tables.Clear()
        Dim cmd As New SqlClient.SqlCommand
        Dim sqlConn As New SqlClient.SqlConnection
        Dim sqlDadap As New SqlClient.SqlDataAdapter("", sqlConn)

        'Parameter
        cmd.CommandText = "sp_get_Kategorien"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = sqlConn

        Try
            ' The connection string is set inside Try, so an invalid string is also reported
            ' through the message box.
            sqlConn.ConnectionString = Globals.sConnectionString
            sqlConn.Open()
            sqlDadap.SelectCommand = cmd
            sqlDadap.Fill(treedata, "Tree")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' This runs on success and on failure, so the connection is closed either way.
            sqlConn.Close()
            sqlDadap.Dispose()
            cmd.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Only rows whose Parentid is non-null and equal to 0 become root nodes, and all other rows
    ''' are reached through their parents. Example: rows (id 1, Parentid 0, "A"), (2, 1, "B") and
    ''' (3, 2, "C") give A &gt; B &gt; C. A row with a null Parentid is skipped together with its
    ''' descendants.
    ''' </summary>
    Private Sub LoadTreeView(ByVal oDS As DataSet, ByRef oTreeview As TreeView)
        Dim oRow As DataRow
        Dim oNode As TreeNode

        For Each oRow In oDS.Tables(0).Rows()

            If Not oRow.IsNull("Parentid") Then
                If oRow("Parentid") = 0 Then
                    oNode = New TreeNode
                    oNode.Text = oRow("Bezeichnung").ToString
                    ' The Tag holds the id as a string, and FindNode compares against it.
                    ' ImageIndex must convert to an integer.
                    oNode.Tag = oRow("id").ToString
                    oNode.ImageIndex = oRow("ImageIndex")
                    oNode.SelectedImageIndex = oRow("ImageIndex")
                    oNode.StateImageIndex = oRow("ImageIndex")
                    oTreeview.Nodes.Add(oNode)
                    RecursivelyLoadTree(oRow, oNode)
                End If
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    Private Sub RecursivelyLoadTree(ByVal oDataRow As DataRow, _
                                    ByRef oNode As TreeNode)
        ' Child rows are those whose Parentid equals this row's id, through the relation added in
        ' Load_Treeview.
        Dim oChildRows() As DataRow = oDataRow.GetChildRows("SelfReferenceRelation")
        Dim oRow As DataRow
        Dim oChildNode As TreeNode
        For Each oRow In oChildRows

            oChildNode = New TreeNode
            oChildNode.Text = oRow("Bezeichnung").ToString
            oChildNode.Tag = oRow("id").ToString
            oChildNode.ImageIndex = oRow("ImageIndex")
            oChildNode.SelectedImageIndex = oRow("ImageIndex")
            oChildNode.StateImageIndex = oRow("ImageIndex")
            oNode.Nodes.Add(oChildNode)

            RecursivelyLoadTree(oRow, oChildNode)
        Next
    End Sub

    ''' <summary>
    ''' Searches depth-first in pre-order and returns the first node whose Tag equals SearchVal, or
    ''' Nothing. The string Tag is compared to the integer late-bound, so a Tag of "5" matches 5.
    ''' </summary>
    Function FindNode(ByVal _nodeCollection As System.Windows.Forms.TreeNodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As TreeNode
        'TreeNodeCollection, welche als Parameter übergeben wird durchlaufen
        For Each oNode As TreeNode In _nodeCollection
            'Diese Zeile bei Bedarf anpassen
            If oNode.Tag = SearchVal Then
                Return oNode
            Else
                Dim oTmpNode As TreeNode = Me.FindNode(oNode.Nodes, SearchVal, SearchString)
                If Not (oTmpNode Is Nothing) Then
                    Return oTmpNode
                End If
            End If
        Next
        'Hier wird nichts gefunden
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the first table of sp_get_Themen for the given category number. On an error it
    ''' returns Nothing after showing the message.
    ''' </summary>
    Public Function Get_Themen(ByVal Kategorienr As Integer) As DataTable
        Dim sqlData As New DataSet
        Dim sqlCmd As New SqlClient.SqlCommand
        Dim sqlConn As New SqlClient.SqlConnection
        Dim sqlDadap As New SqlClient.SqlDataAdapter("", sqlConn)
        sqlCmd.CommandText = "sp_get_Themen"
        sqlCmd.Parameters.Add("@Kategorienr", SqlDbType.Int, 4)
        sqlCmd.Parameters(0).Value = Kategorienr
        sqlCmd.CommandType = CommandType.StoredProcedure
        sqlCmd.Connection = sqlConn
        Try
            sqlConn.ConnectionString = Globals.sConnectionString
            sqlConn.Open()
            sqlDadap.SelectCommand = sqlCmd
            sqlDadap.Fill(sqlData, "Daten")
            Get_Themen = sqlData.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            sqlConn.Close()
            sqlDadap.Dispose()
            sqlCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The function has no declared return type, so it returns Object, either the first result
    ''' table of dbo.sp_get_nebenkategorie or Nothing on an error.
    ''' </summary>
    Public Function get_Nebenkategorien(ByVal themanr As Integer)
        Dim sqlData As New DataSet
        Dim sqlCmd As New SqlClient.SqlCommand
        Dim sqlConn As New SqlClient.SqlConnection
        Dim sqlDadap As New SqlClient.SqlDataAdapter("", sqlConn)
        sqlCmd.CommandText = "dbo.sp_get_nebenkategorie"
        sqlCmd.Parameters.Add("@themanr", SqlDbType.Int, 4)
        sqlCmd.Parameters(0).Value = themanr
        sqlCmd.CommandType = CommandType.StoredProcedure
        sqlCmd.Connection = sqlConn
        Try
            sqlConn.ConnectionString = Globals.sConnectionString
            sqlConn.Open()
            sqlDadap.SelectCommand = sqlCmd
            sqlDadap.Fill(sqlData, "Daten")
            get_Nebenkategorien = sqlData.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            sqlConn.Close()
            sqlDadap.Dispose()
            sqlCmd.Dispose()
        End Try
    End Function


    Public Function Update_Nebenkategorie(ByVal kategorienr As Integer, ByVal themanr As Integer, ByVal aktiv As Integer, ByVal mutierer As Integer)
        Dim sqlCmd As New SqlClient.SqlCommand
        Dim sqlConn As New SqlClient.SqlConnection
        Dim sqlDadap As New SqlClient.SqlDataAdapter("", sqlConn)
        sqlCmd.CommandText = "dbo.sp_update_nebenkategorie"
        ' Parameters are filled by position below, so the order of these Add calls must match the
        ' order of the Value assignments.
        sqlCmd.Parameters.Add("@kategorienr", SqlDbType.Int, 4)
        sqlCmd.Parameters.Add("@themanr", SqlDbType.Int, 4)
        sqlCmd.Parameters.Add("@aktiv", SqlDbType.Int, 4)
        sqlCmd.Parameters.Add("@mutierer", SqlDbType.Int, 4)
        sqlCmd.Parameters(0).Value = kategorienr
        sqlCmd.Parameters(1).Value = themanr
        sqlCmd.Parameters(2).Value = aktiv
        sqlCmd.Parameters(3).Value = mutierer
        sqlCmd.CommandType = CommandType.StoredProcedure
        sqlCmd.Connection = sqlConn
        Try
            sqlConn.ConnectionString = Globals.sConnectionString
            sqlConn.Open()
            ' The call returns no rows. Errors are shown and not passed on, so callers cannot tell
            ' whether the update succeeded.
            sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            sqlConn.Close()
            sqlDadap.Dispose()
            sqlCmd.Dispose()
        End Try
    End Function

End Class
End Namespace
