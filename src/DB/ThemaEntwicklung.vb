' Wraps the data-access base class for ThemaEntwicklung records. It loads, inserts, updates,
' deactivates and deletes one record through the shared Globals.conn provider, and stamps each
' write with the logged-in employee and the current time. New record numbers come from the
' "ThemaEntwicklung" sequence of clsMyKey_Tabelle. Other methods open their own SqlConnection from
' Globals.sConnectionString to list entries per theme, to copy a record's binary column to and
' from a file, and to store free text. The load method fills the inherited fields, so Save_Data,
' Create_Copy and both delete methods act on whatever record was last loaded or set.
Imports System.IO
Imports JALSAREN.Base.Kernel.Common.Common
Imports JALSAREN.Base.Kernel.Security.Security


Namespace DB
	Public Class ThemaEntwicklung
		Inherits clsThemaEntwicklung
		''' <summary>
		''' Holds the table returned by the last SelectOne in Get_ThemaEntwicklung.
		''' </summary>
		Public daten As New DataTable
		''' <summary>
		''' Set to True after Create_Copy or Add_New inserts a row, and reset to False by Save_Data
		''' and both delete methods.
		''' </summary>
		Public Neuer_Datensatz As Boolean = False
		Private mMutierer As String
		Public Property MutiererText() As String
			Get
				Return mMutierer
			End Get
			Set(ByVal Value As String)
				mMutierer = Value
			End Set
		End Property

		Public Sub New()
			MyBase.New()
		End Sub
		Public Shadows Sub Dispose()
			MyBase.Dispose()
			Try
			Catch
			End Try
		End Sub

		''' <summary>
		''' Looks up the employee with this number. When no row comes back it returns the number in
		''' braces, so 17 gives "{17}"; otherwise it returns "Name Vorname, Tgnummer" from the
		''' fields that SelectOne filled.
		''' </summary>
		Public Function Get_Mutierer(ByVal nr As Integer) As String
			Dim m As New clsMitarbeiter
			Dim dt As New System.Data.DataTable

			m.cpMainConnectionProvider = Globals.conn
			m.iMitarbeiternr = nr
			dt = m.SelectOne
			If dt.Rows.Count = 0 Then
				Get_Mutierer = "{" & nr.ToString & "}"
			Else
				Get_Mutierer = m.sName.ToString & " " & m.sVorname.ToString & ", " & m.sTgnummer.ToString
			End If
			m.Dispose()
			dt.Dispose()
		End Function
		''' <summary>
		''' Loads record Nr into the inherited fields, keeps the raw table in daten and resolves the
		''' editor number into MutiererText; the other methods call this first when they are given a
		''' non-zero number.
		''' </summary>
		Public Function Get_ThemaEntwicklung(ByVal Nr As Integer)
			Me.cpMainConnectionProvider = Globals.conn
			Me.iThemaEntwicklungNr = Nr
			Globals.conn.OpenConnection()
			daten = Me.SelectOne
			Globals.conn.CloseConnection(True)

			Try

			Catch ex As Exception
			End Try
			' Runs after CloseConnection, and Get_Mutierer does its own SelectOne without calling
			' OpenConnection.
			MutiererText = Me.Get_Mutierer(Me.iMutierer.Value)
		End Function

		''' <summary>
		''' Stamps the employee and the time, then writes all current field values back with Update;
		''' the connection is open only around that call.
		''' </summary>
		Public Function Save_Data() As Integer
			Me.cpMainConnectionProvider = Globals.conn
			Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
			Me.daMutiert_am = Now
			Globals.conn.OpenConnection()
			Me.Update()
			Globals.conn.CloseConnection(True)
			Me.Neuer_Datensatz = False
		End Function

		''' <summary>
		''' When Basenr is non-zero, that record is loaded first and its values become the copy;
		''' with 0, whatever is already in the fields is copied. The copy gets a fresh number and
		''' new timestamps, is inserted, and its number is returned.
		''' </summary>
		Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
			Dim Key As Long
			If Basenr <> 0 Then
				Me.Get_ThemaEntwicklung(Basenr)
			End If
			Dim ckey_tab As New clsMyKey_Tabelle
			ckey_tab.cpMainConnectionProvider = Globals.conn
			' The new number comes from the "ThemaEntwicklung" key sequence, like Add_New's; the
			' "Thema" sequence used before gave numbers that Add_New handed out again.
			Key = ckey_tab.get_dbkey("ThemaEntwicklung")
			ckey_tab.Dispose()
			Me.cpMainConnectionProvider = Globals.conn

			Me.iThemaEntwicklungNr = Key
			Me.daErstellt_am = Now
			Me.daMutiert_am = Now
			Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
			Globals.conn.OpenConnection()
			Me.Insert()
			Globals.conn.CloseConnection(True)
			Me.Neuer_Datensatz = True
			Return Key
		End Function

		''' <summary>
		''' Deactivates instead of removing: bAktiv becomes False and the row is saved with Update,
		''' so it stays in the table.
		''' </summary>
		Public Function Delete_themaEntwicklung(Optional ByVal Basenr As Integer = 0) As Integer
			If Basenr <> 0 Then
				Me.Get_ThemaEntwicklung(Basenr)
			End If
			Me.cpMainConnectionProvider = Globals.conn
			Me.bAktiv = False
			Me.daMutiert_am = Now
			Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
			Globals.conn.OpenConnection()
			Me.Update()
			Globals.conn.CloseConnection(True)
			Me.Neuer_Datensatz = False
		End Function

		''' <summary>
		''' Removes the row of the loaded or given record through the base class's Delete.
		''' </summary>
		Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
			If Basenr <> 0 Then
				Me.Get_ThemaEntwicklung(Basenr)
			End If
			Me.cpMainConnectionProvider = Globals.conn
			Globals.conn.OpenConnection()
			MyBase.Delete()
			Globals.conn.CloseConnection(True)
			Me.Neuer_Datensatz = False
		End Function
		''' <summary>
		''' Creates an active record under theme themenr with the given label and returns its new
		''' number from the key sequence.
		''' </summary>
		Public Function Add_New(ByVal themenr As Integer, Bezeichnung As String) As Integer
			Dim k As New clsMyKey_Tabelle
			Dim Key As Long
			k.cpMainConnectionProvider = Globals.conn
			Key = k.get_dbkey("ThemaEntwicklung")
			k.Dispose()

			Me.iThemaEntwicklungNr = Key
			Me.iThemaNr = themenr
			Me.sBezeichnung = Bezeichnung
			Me.bAktiv = True
			Me.daErstellt_am = Now
			Me.daMutiert_am = Now
			Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
			Me.cpMainConnectionProvider = Globals.conn
			Globals.conn.OpenConnection()
			Me.Insert()
			Globals.conn.CloseConnection(True)
			Me.Neuer_Datensatz = True
			Return Key
		End Function

		''' <summary>
		''' Runs sp_get_entwicklungseintraege on a connection of its own, with Orderby as the sort
		''' selector (default 1). An exception is swallowed and the function ends without a Return,
		''' so the caller gets Nothing.
		''' </summary>
		Public Function Get_Eintraege(ByVal themenr As Integer, Optional ByVal Orderby As Integer = 1) As DataTable
			Dim daten_dt As New DataTable
			Dim DB_dbConnection As New SqlClient.SqlConnection
			Dim DB_dataAdapter As New SqlClient.SqlDataAdapter("", DB_dbConnection)
			Dim dbCommand As New SqlClient.SqlCommand

			'Tabelle leeren
			daten_dt.Rows.Clear()

			'Command-Objekt erzeugen (SPROC mit Parameter)
			dbCommand.CommandText = "sp_get_entwicklungseintraege"
			dbCommand.Parameters.Add("@themanr", SqlDbType.Int, 4)
			dbCommand.Parameters.Add("@Order", SqlDbType.Int, 4)
			dbCommand.Parameters(0).Value = themenr
			dbCommand.Parameters(1).Value = Orderby

			dbCommand.CommandType = CommandType.StoredProcedure
			dbCommand.Connection = DB_dbConnection

			Try
				'Verbindung zur Datenquelle aufbauen
				DB_dbConnection.ConnectionString = Globals.sConnectionString
				DB_dbConnection.Open()

				'DataAdapter aufbauen
				DB_dataAdapter.SelectCommand = dbCommand

				'Tabelle aus der DataSource füllen
				DB_dataAdapter.Fill(daten_dt)
				Return daten_dt
			Catch ex As Exception
			Finally
				DB_dbConnection.Close()
				DB_dataAdapter.Dispose()
				dbCommand.Dispose()
			End Try

		End Function
		Public Function Get_Eintraege(ByRef Tree As TreeView, ByVal themenr As Integer)
			Dim daten As New DataTable
			Dim DB_dbConnection As New SqlClient.SqlConnection
			Dim treenode As System.Windows.Forms.TreeNode
			Dim treenode2 As System.Windows.Forms.TreeNode
			Dim DB_dataAdapter As New SqlClient.SqlDataAdapter("", DB_dbConnection)
			Dim dbCommand As New SqlClient.SqlCommand

			'Tabelle leeren
			daten.Rows.Clear()

			'Command-Objekt erzeugen (SPROC mit Parameter)
			dbCommand.CommandText = "sp_get_entwicklungseintraege"
			dbCommand.Parameters.Add("@themanr", SqlDbType.Int, 4)
			dbCommand.Parameters(0).Value = themenr

			dbCommand.CommandType = CommandType.StoredProcedure
			dbCommand.Connection = DB_dbConnection

			Try
				'Verbindung zur Datenquelle aufbauen
				DB_dbConnection.ConnectionString = Globals.sConnectionString
				DB_dbConnection.Open()

				'DataAdapter aufbauen
				DB_dataAdapter.SelectCommand = dbCommand

				'Tabelle aus der DataSource füllen
				DB_dataAdapter.Fill(daten)
			Catch ex As Exception
				MsgBox(ex.Message)
			Finally
				DB_dbConnection.Close()
				DB_dataAdapter.Dispose()
				dbCommand.Dispose()
			End Try
			Dim themaentwicklungnr As Integer
			Dim datum As Date

			Tree.Nodes.Clear()
			' Starts at -1 so that the first row, whose number differs from -1, opens a top-level
			' node.
			themaentwicklungnr = -1

			For Each dbRow As DataRow In daten.Rows
				' Only adjacent rows are grouped. For example, rows numbered 5, 5, 8 give node 5
				' with one child, then node 8.
				If themaentwicklungnr <> dbRow("ThemaEntwicklungnr") Then
					treenode = New TreeNode
					treenode.Tag = dbRow("ThemaEntwicklungnr")
					treenode.SelectedImageIndex = 0
					treenode.StateImageIndex = 0
					datum = dbRow("mutiert_am")
					treenode.Text = dbRow("Bezeichnung") + "/" + datum.ToShortDateString + "/" + dbRow("mutierer")
					Tree.Nodes.Add(treenode)
					themaentwicklungnr = dbRow("ThemaEntwicklungnr")
				Else
					treenode2 = New TreeNode
					treenode2.Tag = dbRow("ThemaEntwicklungnr")
					treenode2.Text = dbRow("mutiert_am") + " - " + dbRow("Mutierer")
					treenode2.SelectedImageIndex = -1
					treenode2.StateImageIndex = -1
					treenode.Nodes.Add(treenode2)
				End If
			Next


		End Function
		''' <summary>
		''' Reads the current record and writes the byte array from column index 3 to Filename,
		''' overwriting any existing file. It returns Filename on success, and an empty string on
		''' any failure, including a missing row.
		''' </summary>
		Public Function Get_Dokument(ByVal Filename As String)
			Dim DB_dbConnection As New SqlClient.SqlConnection
			Dim DB_dataAdapter As New SqlClient.SqlDataAdapter("Select * From ThemaEntwicklung where ThemaEntwicklungnr=" + iThemaEntwicklungNr.Value.ToString, DB_dbConnection)
			Dim DB_cB As New SqlClient.SqlCommandBuilder(DB_dataAdapter)
			Dim ds As New DataSet

			Try
				'Verbindung zur Datenquelle aufbauen
				DB_dbConnection.ConnectionString = Globals.sConnectionString

				DB_dbConnection.Open()
				DB_dataAdapter.Fill(ds, "Dokument")

				Dim dbRow As DataRow = ds.Tables(0).Rows(0)
				Dim arrData() As Byte = dbRow(3)
				Dim intLength As Long

				' UBound is the last index, so Write gets one byte fewer than the array holds.
				' This matches Save_Dokument, which stores an array one element longer than the
				' file.
				intLength = UBound(arrData)
				Dim stream As New FileStream(Filename, FileMode.Create, FileAccess.Write)
				stream.Write(arrData, 0, intLength)
				stream.Close()

				stream = Nothing
			Catch ex As Exception
				Return ""
			Finally
				DB_dbConnection.Close()
				DB_dbConnection = Nothing
			End Try

			DB_cB = Nothing
			ds = Nothing
			DB_dataAdapter = Nothing

			Return Filename
		End Function
		''' <summary>
		''' Reads Filename into memory and stores it in column index 3 of the current record, with
		''' the logged-in employee as mutierer. It returns False when the row does not exist or the
		''' database step fails, and True otherwise.
		''' </summary>
		Public Function Save_Dokument(ByVal Filename As String)
			Dim dbConnection As New SqlClient.SqlConnection
			Dim DB_dataAdapter As New SqlClient.SqlDataAdapter("select * from ThemaEntwicklung where ThemaEntwicklungnr=" + iThemaEntwicklungNr.Value.ToString, dbConnection)
			Dim DB_cB As New SqlClient.SqlCommandBuilder(DB_dataAdapter)
			Dim ds As New DataSet
			Dim strStream As FileStream
			' OpenOrCreate creates an empty file when none exists, which yields a one-element
			' array.
			strStream = New FileStream(Filename, FileMode.OpenOrCreate, FileAccess.Read)
			' arrData(n) declares n+1 elements, so a 100-byte file gives a 101-byte array whose
			' last byte stays 0. Get_Dokument later writes UBound = 100 bytes, reproducing the
			' file.
			Dim arrData(strStream.Length) As Byte
			Dim dbRow As DataRow

			strStream.Read(arrData, 0, strStream.Length)
			strStream.Close()

			Try
				dbConnection.ConnectionString = Globals.sConnectionString
				dbConnection.Open()
				DB_dataAdapter.Fill(ds, "Dokument")
				If ds.Tables(0).Rows.Count = 0 Then
					Return False
				Else
					dbRow = ds.Tables(0).Rows(0)
					dbRow(3) = arrData
					dbRow("mutierer") = Globals.clsmitarbeiter.iMitarbeiternr.Value
					' The SqlCommandBuilder attached to the adapter supplies the UPDATE command
					' used here.
					DB_dataAdapter.Update(ds, "Dokument")
				End If
			Catch ex As Exception
				' On any database failure the local file stays as it is.
				Return False
			Finally
				dbConnection.Close()
			End Try

			strStream = Nothing
			DB_cB = Nothing
			ds = Nothing
			DB_dataAdapter = Nothing
			dbConnection = Nothing
			Return True
		End Function
		''' <summary>
		''' Passes the record number, text, type and theme number to sp_update_freitext. Errors are
		''' shown in a message box and not rethrown.
		''' </summary>
		Public Function Save_freitext(ByVal themaentwicklungnr As Integer, ByVal text As String, ByVal TYPE As Integer, ByVal themanr As Integer)
			Dim daten As New DataTable

			' A text longer than 4096 characters is cut to its first 4095: 5000 characters become
			' 4095, while exactly 4096 pass unchanged.
			If text.Length > 4096 Then
				text = text.Substring(0, 4095)
			End If
			Dim dbConnection As New SqlClient.SqlConnection
			'Tabelle leeren
			daten.Rows.Clear()
			'Command-Objekt erzeugen (SPROC mit Parameter)
			Dim dbCommand As New SqlClient.SqlCommand
			dbCommand.CommandText = "sp_update_freitext"
			dbCommand.Parameters.Add("@Keyvalue", SqlDbType.Int, 4)
			dbCommand.Parameters(0).Value = themaentwicklungnr
			dbCommand.Parameters.Add("@text", SqlDbType.VarChar, 4096)
			dbCommand.Parameters(1).Value = text
			dbCommand.Parameters.Add("@TYPE", SqlDbType.Int, 4)
			dbCommand.Parameters(2).Value = TYPE
			dbCommand.Parameters.Add("@Themanr", SqlDbType.Int, 4)
			dbCommand.Parameters(3).Value = themanr

			dbCommand.CommandType = CommandType.StoredProcedure
			dbCommand.Connection = dbConnection
			Try
				'Verbindung zur Datenquelle aufbauen
				dbConnection.ConnectionString = Globals.sConnectionString
				dbConnection.Open()
				dbCommand.ExecuteNonQuery()
			Catch ex As Exception
				MsgBox(ex.Message)
			Finally
				dbConnection.Close()
				dbCommand.Dispose()
			End Try
		End Function
	End Class
End Namespace
