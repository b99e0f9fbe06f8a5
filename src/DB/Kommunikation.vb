' Wraps a Kommunikation record from the base data class with the same load, insert, copy, update,
' soft-delete and hard-delete steps as Auspraegung. Each step opens and closes the shared conn
' around one base-class call and stamps writes with Globals.clsmitarbeiter.iMitarbeiternr and the
' current time. Two further methods read through stored procedures on their own SqlConnection
' built from sConnectionString. One fills a TreeView with the Kommunikation entries for a themanr,
' and the other returns the Auspraegung rows of one Kommunikation. Neuer_Datensatz tells whether
' the last write here was an insert.
Imports Themenmanagement.db

Namespace DB
Public Class Kommunikation
    Inherits Themenmanagement.db.clsKommunikation

    ''' <summary>
    ''' Holds the table from the last SelectOne in Get_Kommunikation; the copy, save and delete
    ''' methods do not refresh it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' True after Create_Copy or Add_New, and False after Save_Data, Delete_Kommunikation or
    ''' Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Private mMutierer As String
    Public Property MutiererText() As String
        Set(ByVal value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property
    Public Sub Dispose()
        MyBase.Dispose()
        Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns "Name Vorname, Tgnummer" for a found clsMitarbeiter row, or the number in braces
    ''' when none matches, for example 5 gives "{5}".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Muti As New db.clsMitarbeiter
        Dim d As New DataTable
        Muti.cpMainConnectionProvider = conn
        Muti.iMitarbeiternr = nr
        d = Muti.SelectOne
        If d.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = Muti.sName.ToString & " " & Muti.sVorname.ToString & ", " & Muti.sTgnummer.ToString
        End If
        Muti.Dispose()
        d.Dispose()
    End Function

    Public Function Get_Kommunikation(ByVal Nr As Integer)
        Dim ex As Exception
        Me.cpMainConnectionProvider = conn
        Me.iKommunikationNr = Nr
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)
        Try

        Catch ex
        End Try
        ' Taken from iMutierer as it stands after SelectOne, so MutiererText matches the record
        ' just loaded.
        MutiererText = Get_Mutierer(Me.iMutierer)
    End Function

    Public Function Save_Data() As Integer
        Me.cpMainConnectionProvider = conn
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        Me.daMutiert_am = Now
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' A nonzero Basenr loads that record first, so its fields are inserted again under a new key
    ''' with new creation and mutation stamps; with 0, the object's current fields are inserted.
    ''' Returns the new key.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        Dim neunr As Long
        If Basenr <> 0 Then
            Get_Kommunikation(Basenr)
        End If
        Dim key As New clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        neunr = key.get_dbkey("Kommunikation")
        key.Dispose()
        Me.cpMainConnectionProvider = conn
        Me.iKommunikationNr = neunr
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = True
        Return neunr
    End Function

    ''' <summary>
    ''' Marks the record inactive and updates it rather than removing the row; Delete is the variant
    ''' that removes it.
    ''' </summary>
    Public Function Delete_Kommunikation(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Kommunikation(Basenr)
        End If
        Me.cpMainConnectionProvider = conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)


        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Hard delete through the base class; with Basenr 0 it uses whatever iKommunikationNr is
    ''' already set.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Kommunikation(Basenr)
        End If
        Me.cpMainConnectionProvider = conn
        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Inserts an active Kommunikation under themanr with the given Bezeichnung and returns the
    ''' newly drawn key.
    ''' </summary>
    Public Function Add_New(ByVal themanr As Integer, ByVal Bezeichnung As String) As Integer
        Dim neunr As Long
        Dim key As New clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        neunr = key.get_dbkey("Kommunikation")
        key.Dispose()
        Me.iKommunikationNr = neunr
        Me.iThemaNr = themanr
        Me.sBezeichnung = Bezeichnung
        Me.bAktiv = True
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = True
        Return neunr
    End Function

    Public Function Get_Eintraege(ByRef Tree As TreeView, ByVal themanr As Integer)
        Dim Data As New DataTable
        ' A local connection that shadows the class's conn, so this query leaves the shared
        ' provider's open or closed state untouched.
        Dim conn As New SqlClient.SqlConnection
        Dim adp As New SqlClient.SqlDataAdapter("", conn)
        Data.Rows.Clear()
        Dim Cmd As New SqlClient.SqlCommand()
        Dim node As TreeNode
        With Cmd
            .CommandText = "sp_get_Kommunikationseintraege"
            ' The value is then set by index 0, so this must remain the first parameter added.
            .Parameters.Add("@themanr", SqlDbType.Int, 4)
            .Parameters(0).Value = themanr
            .CommandType = CommandType.StoredProcedure
            .Connection = conn
        End With
        ' A query error is shown, Data stays empty, and the tree below is left cleared with no
        ' nodes.
        Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            adp.SelectCommand = Cmd
            adp.Fill(Data)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close() : adp.Dispose() : Cmd.Dispose()
        End Try
        Tree.Nodes.Clear()
        Dim Designnr As Integer = -1
        ' Each row becomes one top-level node, with Bezeichnung as its text and Kommunikationnr in
        ' Tag, so the key travels with the node. Image index 1 is used for both the selected and
        ' state images.
        For Each dr As DataRow In Data.Rows
            node = New TreeNode
            node.Text = CType(dr("Bezeichnung"), String)
            node.Tag = dr("Kommunikationnr")
            node.SelectedImageIndex = 1
            node.StateImageIndex = 1
            Tree.Nodes.Add(node)
        Next
    End Function

    ''' <summary>
    ''' Returns the rows of sp_get_Kommunikationauspraegung for one Kommunikationnr. A query error
    ''' is caught and discarded, so the caller receives an empty table and cannot tell it apart from
    ''' a Kommunikation with no Auspraegung rows.
    ''' </summary>
    Public Function Get_Auspraegungen(ByVal Kommunikationnr As Integer) As DataTable
        Dim Data As New DataTable
        Dim conn As New SqlClient.SqlConnection
        Dim adp As New SqlClient.SqlDataAdapter("", conn)
        Data.Rows.Clear()
        Dim Cmd As New SqlClient.SqlCommand()
        With Cmd
            .CommandText = "sp_get_Kommunikationauspraegung"
            .Parameters.Add("@Kommunikationnr", SqlDbType.Int, 4)
            .Parameters(0).Value = Kommunikationnr
            .CommandType = CommandType.StoredProcedure
            .Connection = conn
        End With
        Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            adp.SelectCommand = Cmd
            adp.Fill(Data)
        Catch ex As Exception
        Finally
            conn.Close() : adp.Dispose() : Cmd.Dispose()
        End Try
        Return Data
    End Function

End Class
End Namespace
