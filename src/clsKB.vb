''' <summary>
''' Wraps one knowledge-base article record: load, save, copy, deactivate and delete each point
''' cpMainConnectionProvider at conn, open it, call the inherited SelectOne, Insert, Update or
''' Delete, and close it again. Before every write, the editor number and timestamps are taken from
''' the current employee in Globals, and Neuer_Datensatz records whether the last action created a
''' row. Get_Stammdaten loads lookup tables that the parameter helpers read; those helpers parse and
''' store role parameters written as "R:&lt;role&gt;@...". Relations, user-log entries and
''' sender-filtered groups use a separate SqlConnection built from sConnectionString, outside the
''' provider.
''' </summary>
Public Class clsKB
    Inherits Themenmanagement.DB.clsKB_Artikel
    ''' <summary>
    ''' Lookup tables replaced by Get_Stammdaten; Anspruchsgruppe and Themengruppe are also cleared
    ''' and refilled by Get_Active_Anspruchsgruppe and Get_Active_Themengruppen, so they hold
    ''' whichever of these ran last.
    ''' </summary>
    Public absender As New DataTable
    Public Themengruppe As New DataTable
    Public Anspruchsgruppe As New DataTable
    Public Rolle As New DataTable

    ''' <summary>
    ''' Per-article relation tables, Nothing until Get_Beziehungen has run for type 1, 2 or 3
    ''' respectively.
    ''' </summary>
    Public Absender_Artikel As DataTable
    Public Anspruchsgruppe_Artikel As DataTable
    Public Themengruppe_Artikel As DataTable

    ''' <summary>
    ''' Nothing until Get_Stammdaten runs, and Get_Parameter, Get_Rollenparameter and
    ''' Check_Rollenparameter all read it, so Get_Stammdaten must come first.
    ''' </summary>
    Public Parameter As DataTable

    Private stammdaten As New DB.clsStammdaten
    ''' <summary>
    ''' Holds the table returned by the last SelectOne in Get_Artikel.
    ''' </summary>
    Public daten As New DataTable

    ''' <summary>
    ''' Set True by Add_New and Create_Copy, and back to False by Save_Data, Delete_Artikel and
    ''' Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False

    Private mMutierer As String
    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set(value As String)
            mMutierer = value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
        Try

        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Looks up the employee by number; if no row is found it returns the number in braces, e.g. 42
    ''' gives "{42}", otherwise "Name Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim clsmitarb As New DB.clsMitarbeiter
        Dim daten As New DataTable


        clsmitarb.cpMainConnectionProvider = conn

        With clsmitarb
            .iMitarbeiternr = nr

            daten = .SelectOne()
        End With
        If daten.Rows.Count = 0 Then
            Get_Mutierer = "{" + nr.ToString + "}"
        Else
            Get_Mutierer = clsmitarb.sName.ToString + " " + clsmitarb.sVorname.ToString + ", " + clsmitarb.sTgnummer.ToString
        End If

        clsmitarb.Dispose()
        daten.Dispose()
    End Function
    ''' <summary>
    ''' Loads the article into this object's own fields via SelectOne, then resolves the editor
    ''' number into MutiererText.
    ''' </summary>
    Public Function Get_Artikel(Nr As Integer)
        cpMainConnectionProvider = conn

        With Me
            .iArtikelnr = Nr


            conn.OpenConnection()
            daten = Me.SelectOne
            conn.CloseConnection(True)

            Try

            Catch ex As Exception

            End Try
            Me.MutiererText = Get_Mutierer(Me.iMutierer.Value)

        End With
    End Function
    ''' <summary>
    ''' Stamps editor and time before Update, so every save records the current employee rather than
    ''' whoever edited before.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        With Me
            .iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
            .daMutiert_am = Now

            conn.OpenConnection()
            Me.Update()
            conn.CloseConnection(True)
            Neuer_Datensatz = False
        End With

    End Function

    ''' <summary>
    ''' With a nonzero Basenr the source article is loaded first, so its field values stay in the
    ''' object and are inserted under the new key; with 0 the currently loaded values are
    ''' duplicated.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then        'Kopie eines Thema wird erstellt.
            Get_Artikel(Basenr)
        End If

        Dim mkey As New DB.clsMyKey_Tabelle
        mkey.cpMainConnectionProvider = conn
        ' The new key comes from get_dbkey for "KB_Artikel" and replaces iArtikelnr before Insert,
        ' so the source row is not overwritten.
        Dim tempnr As Long = mkey.get_dbkey("KB_Artikel")
        mkey.Dispose()

        'neuen Datensatz einfügen
        cpMainConnectionProvider = conn
        With Me
            .iArtikelnr = tempnr
            .daErstellt_am = Now
            .daMutiert_am = Now
            .iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value

            conn.OpenConnection()
            .Insert()
            conn.CloseConnection(True)

            Neuer_Datensatz = True
            Create_Copy = tempnr
        End With
    End Function

    ''' <summary>
    ''' Soft delete: the row stays in the table with bAktiv False and a fresh editor stamp.
    ''' </summary>
    Public Function Delete_Artikel(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Artikel(Basenr)
        End If


        cpMainConnectionProvider = conn
        With Me
            .bAktiv = False
            .daMutiert_am = Now
            .iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value

            conn.OpenConnection()
            .Update()
            conn.CloseConnection(True)

        End With
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Unlike Delete_Artikel this removes the row through the base Delete, using whatever
    ''' iArtikelnr is loaded when Basenr is 0.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Artikel(Basenr)
        End If


        cpMainConnectionProvider = conn


        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)


        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts a blank active article with a placeholder title and empty texts, and returns the new
    ''' key for the caller to load or edit.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim mkey As New DB.clsMyKey_Tabelle
        mkey.cpMainConnectionProvider = conn
        Dim tempnr As Long = mkey.get_dbkey("KB_Artikel")
        mkey.Dispose()

        With Me
            .iArtikelnr = tempnr
            .sSuchbegriffe = ""
            .sBezeichnung = "*** Neuer Artikel ***"
            .sArtikel = ""
            .sBeschreibung = ""
            .daGueltig_ab = Nothing
            .daGueltig_bis = Nothing
            .bAktiv = True

            .daErstellt_am = Now
            .daMutiert_am = Now
            .iMutierer = Globals.clsmitarbeiter.iMitarbeiternr.Value
            .bAktiv_Reaktiv = True
        End With

        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Me.Insert()
        conn.CloseConnection(True)
        Neuer_Datensatz = True
        Return tempnr
    End Function

    Public Function Get_Stammdaten()
        absender = stammdaten.Get_Stammdaten("KB_Absender", "Beschreibung")
        Anspruchsgruppe = stammdaten.Get_Stammdaten("KB_Anspruchsgruppe", "Beschreibung")
        Themengruppe = stammdaten.Get_Stammdaten("KB_Themengruppe", "Beschreibung")
        Parameter = stammdaten.Get_Stammdaten("KB_Parameter", "Bezeichnung")

        Rolle = stammdaten.Get_Stammdaten("Rolle", "Bezeichnung")

    End Function

    ''' <summary>
    ''' Returns the Beschreibung of the first row whose KBParameternr equals Paramnr; with no match
    ''' the loop ends and the function returns Nothing.
    ''' </summary>
    Public Function Get_Parameter(ByVal Paramnr As Integer) As String
        For Each row As DataRow In Parameter.Rows
            If row("KBParameternr") = Paramnr Then
                Get_Parameter = row.Item("Beschreibung")
                Exit Function
            End If
        Next

    End Function

    ''' <summary>
    ''' Fills Absender_Artikel, Anspruchsgruppe_Artikel and Themengruppe_Artikel for one article.
    ''' </summary>
    Public Function Get_Beziehungen(ByVal artikelnr As Integer)
        ' Each call fills one of the three relation tables for the same article; a failed call
        ' leaves that table as it was.
        Get_Beziehungen(1, artikelnr)
        Get_Beziehungen(2, artikelnr)
        Get_Beziehungen(3, artikelnr)
    End Function
    'Typ: 1 Absender, 2 Anspruchsgruppe, 3 Themengruppe
    Private Function Get_Beziehungen(ByVal typ As Integer, ByVal Artikelnr As Integer) As DataTable
        ' Everything here uses its own SqlConnection from sConnectionString; the local conn hides
        ' the conn used by the record methods.
        Dim cmdThemenManagement As New SqlClient.SqlCommand
        Dim conn As New SqlClient.SqlConnection
        Dim dacmd As New SqlClient.SqlDataAdapter("", conn)
        Dim dg As New DataSet

        With cmdThemenManagement
            .CommandText = "sp_get_kb_artikel_beziehungen"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Add("@Artikelnr", SqlDbType.Int, 4)
            .Parameters.Add("@Typ", SqlDbType.Int, 4)
            .Parameters.Item(0).Value = Artikelnr
            .Parameters.Item(1).Value = typ

            .Connection = conn
        End With

        Try
            conn.ConnectionString = sConnectionString
            conn.Open()

            dacmd.SelectCommand = cmdThemenManagement
            dacmd.Fill(dg, "Data")

            If typ = 1 Then
                ' Copy detaches the result from the local DataSet, so the stored table keeps its
                ' rows after the method ends.
                Absender_Artikel = dg.Tables(0).Copy
            End If
            If typ = 2 Then
                Anspruchsgruppe_Artikel = dg.Tables(0).Copy
            End If
            If typ = 3 Then
                Themengruppe_Artikel = dg.Tables(0).Copy
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller cannot tell a failed
            ' load from an empty result.
            MsgBox(ex.Message)
        Finally
            conn.Close()
            dacmd.Dispose()
            cmdThemenManagement.Dispose()
        End Try


    End Function
    ''' <summary>
    ''' Writes one log row through the stored procedure; values longer than the declared sizes of
    ''' 255 or 1024 are subject to SqlClient's length handling.
    ''' </summary>
    Public Function Insert_userlog(ByVal username As String, ByVal action As String, ByVal details As String)
        Dim cmdThemenManagement As New SqlClient.SqlCommand
        Dim conn As New SqlClient.SqlConnection
        Dim dacmd As New SqlClient.SqlDataAdapter("", conn)

        With cmdThemenManagement
            .CommandText = "dbo.sp_insert_userlog"
            .Parameters.Add("@username", SqlDbType.VarChar, 255)
            .Parameters.Add("@action", SqlDbType.VarChar, 255)
            .Parameters.Add("@details", SqlDbType.VarChar, 1024)

            .Parameters.Item(0).Value = username
            .Parameters.Item(1).Value = action
            .Parameters.Item(2).Value = details

            .CommandType = CommandType.StoredProcedure
            .Connection = conn
        End With

        Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            cmdThemenManagement.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
            dacmd.Dispose()
            cmdThemenManagement.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sets a relation between article and related item with an active flag and editor; like the
    ''' other procedure calls, a failure only shows a message box.
    ''' </summary>
    Public Function Update_Beziehungen(ByVal Artikelnr As Integer, ByVal beziehungnr As Integer, ByVal aktiv As Integer, ByVal mutierer As Integer, ByVal typ As Integer)
        Dim cmdThemenManagement As New SqlClient.SqlCommand
        Dim conn As New SqlClient.SqlConnection
        Dim dacmd As New SqlClient.SqlDataAdapter("", conn)

        With cmdThemenManagement
            .CommandText = "dbo.sp_update_kb_beziehung"
            .Parameters.Add("@Artikelnr", SqlDbType.Int, 4)
            .Parameters.Add("@Beziehungnr", SqlDbType.Int, 4)
            .Parameters.Add("@aktiv", SqlDbType.Int, 4)
            .Parameters.Add("@mutierer", SqlDbType.Int, 4)
            .Parameters.Add("@typ", SqlDbType.Int, 4)

            .Parameters.Item(0).Value = Artikelnr
            .Parameters.Item(1).Value = beziehungnr
            .Parameters.Item(2).Value = aktiv
            .Parameters.Item(3).Value = mutierer
            .Parameters.Item(4).Value = typ

            .CommandType = CommandType.StoredProcedure
            .Connection = conn
        End With

        Try
            conn.ConnectionString = sConnectionString
            conn.Open()
            cmdThemenManagement.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
            dacmd.Dispose()
            cmdThemenManagement.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Reads the first parameter row whose Beschreibung starts with "R:" plus the role number and
    ''' "@", and splits it on "@". Segments starting with A, B or C go to the sender, stakeholder
    ''' group and topic group collections.
    ''' </summary>
    Public Function Get_Rollenparameter(ByVal Rollenr As Integer, ByRef ColAbsender As Collection, ByRef ColAnspruchsgruppe As Collection, ByRef ColThemengruppe As Collection)
        ' The collections are cleared before parsing, so on any exception they keep only what was
        ' added before it.
        Try
            ColAbsender.Clear()
            ColAnspruchsgruppe.Clear()
            ColThemengruppe.Clear()

            ' Trim leaves the text unchanged for an Integer; e.g. role 5 gives "R:5@", which "R:50@"
            ' does not start with.
            Dim search As String = "R:" + Trim(Rollenr.ToString) + "@"

            Dim row_arr() As String
            Dim Row As DataRow
            For Each Row In Parameter.Rows
                ' Requires the description to be strictly longer than the prefix, so a row of
                ' exactly "R:5@" with nothing after it is skipped.
                If Len(Row("Beschreibung")) > Len(search) Then
                    If Row("Beschreibung").ToString.Substring(0, Len(search)) = search Then
                        row_arr = Split(Row("Beschreibung"), "@")
                        Exit For
                    End If
                End If
            Next

            ' If no row matched, row_arr is still Nothing, and reading its Length throws; the
            ' empty Catch then returns with the collections left empty.
            For rw = 0 To row_arr.Length - 1
                Dim arr() As String = Split(row_arr(rw), ";", 1)

                ' The leading "R:n" segment matches no case and is ignored. An empty segment, such
                ' as after a trailing "@", throws on Substring, and parsing stops there.
                Select Case row_arr(rw).Substring(0, 1)
                    Case "A"
                        search = row_arr(rw)

                        ' Drops the first two characters of the segment; e.g. "A:3;7;" becomes
                        ' "3;7;", which splits into "3", "7" and an empty entry that is skipped.
                        search = Right(search, Len(search) - 2)

                        Dim arr2() As String = Split(search, ";")
                        For rw2 = 0 To arr2.Length - 1
                            If arr2(rw2) <> "" Then ColAbsender.Add(arr2(rw2))
                        Next

                    Case "B"
                        search = row_arr(rw)

                        search = Right(search, Len(search) - 2)

                        Dim arr2() As String = Split(search, ";")
                        For rw2 = 0 To arr2.Length - 1
                            If arr2(rw2) <> "" Then ColAnspruchsgruppe.Add(arr2(rw2))
                        Next

                    Case "C"
                        search = row_arr(rw)

                        search = Right(search, Len(search) - 2)

                        Dim arr2() As String = Split(search, ";")
                        For rw2 = 0 To arr2.Length - 1
                            If arr2(rw2) <> "" Then ColThemengruppe.Add(arr2(rw2))
                        Next

                End Select
            Next
        Catch

        End Try

    End Function

    ''' <summary>
    ''' Finds the same row Get_Rollenparameter reads and returns its KbParameternr, or 0 when none
    ''' matches; that result is the Key expected by Save_Rollenparameter.
    ''' </summary>
    Public Function Check_Rollenparameter(ByVal Rollenr As Integer) As Integer
        Dim search As String = "R:" + Trim(Rollenr.ToString) + "@"

        Dim Row As DataRow
        For Each Row In Parameter.Rows
            If Len(Row("Beschreibung")) > Len(search) Then
                If Row("Beschreibung").ToString.Substring(0, Len(search)) = search Then
                    Return Row("KbParameternr")
                End If
            End If
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Key nonzero overwrites that row's Beschreibung; Key 0 inserts a new active row. Nothing
    ''' becomes an empty string. Parameter is not reloaded, so Check_Rollenparameter only finds an
    ''' inserted row after Get_Stammdaten runs again.
    ''' </summary>
    Public Function Save_Rollenparameter(ByVal Key As Integer, ByVal value As String)
        Dim sqlcmd As New SqlClient.SqlCommand
        Dim sqlconn As New SqlClient.SqlConnection(sConnectionString)


        sqlcmd.Connection = sqlconn
        sqlcmd.CommandType = CommandType.Text

        If Key <> 0 Then
            sqlcmd.CommandText = "Update dbo.kb_parameter set beschreibung=@beschreibung where kbparameternr=" + Key.ToString
            sqlcmd.Parameters.AddWithValue("@beschreibung", If(value, ""))
            sqlcmd.Connection.Open()
            sqlcmd.ExecuteNonQuery()
            sqlconn.Close()
        Else
            sqlcmd.CommandText = "Insert dbo.kb_parameter(bezeichnung, beschreibung, aktiv) values ('Rollen_Paraemter', @beschreibung,1)"
            sqlcmd.Parameters.AddWithValue("@beschreibung", If(value, ""))
            sqlcmd.Connection.Open()
            sqlcmd.ExecuteNonQuery()
            sqlconn.Close()
        End If

    End Function
    ''' <summary>
    ''' Joins employee, function groups and roles, keeping only active links, and returns rollenr
    ''' from the first row; with no row, Rows(0) raises an exception.
    ''' </summary>
    Public Function Get_CurrentRolle(ByVal mitarbeiternr As Integer) As Integer
        Dim sqlconn As New SqlClient.SqlConnection(sConnectionString)

        Dim sql_str As String = "SELECT dbo.funktionsgruppe_rolle.rollenr " +
                        "FROM dbo.mitarbeiter INNER JOIN  dbo.mitarbeiter_funktionsgruppe ON dbo.mitarbeiter.mitarbeiternr = " +
                        "dbo.mitarbeiter_funktionsgruppe.mitarbeiternr INNER JOIN  dbo.funktionsgruppe_rolle ON dbo.mitarbeiter_funktionsgruppe.funktionsgruppenr = " +
                        "dbo.funktionsgruppe_rolle.Funktionsgrupperollenr"

        sql_str = sql_str & " WHERE (dbo.mitarbeiter_funktionsgruppe.aktiv = 1) AND (dbo.funktionsgruppe_rolle.aktiv = 1) and dbo.mitarbeiter.mitarbeiternr=" + mitarbeiternr.ToString

        sqlconn.Open()
        Dim da As New SqlClient.SqlDataAdapter(sql_str, sqlconn)
        Dim dt As New DataTable
        da.Fill(dt)
        sqlconn.Close()
        Return dt.Rows(0)(0)
    End Function

    ''' <summary>
    ''' Rows.Clear keeps the existing columns, so Fill adds the distinct groups linked through
    ''' V_KB_Artikel1 to articles whose Absender equals the given value into the same schema.
    ''' </summary>
    Public Function Get_Active_Anspruchsgruppe(ByVal bankrat As String) As Integer
        Anspruchsgruppe.Rows.Clear()
        Dim sqlconn As New SqlClient.SqlConnection(sConnectionString)

        Dim sql_str As String = "Select DISTINCT dbo.KB_Anspruchsgruppe.Anspruchgruppenr, dbo.KB_Anspruchsgruppe.Bezeichnung, dbo.KB_Anspruchsgruppe.Beschreibung, dbo.KB_Anspruchsgruppe.aktiv, dbo.KB_Anspruchsgruppe.erstellt_am, "
        sql_str += " dbo.KB_Anspruchsgruppe.mutiert_am, dbo.KB_Anspruchsgruppe.mutierer"
        sql_str += " FROM            dbo.V_KB_Artikel1 INNER JOIN"
        sql_str += " dbo.KB_Anspruchsgruppe ON dbo.V_KB_Artikel1.Anspruchgruppenr = dbo.KB_Anspruchsgruppe.Anspruchgruppenr"

        sql_str = sql_str + " WHERE        (dbo.V_KB_Artikel1.Absender = @bankrat)"


        ' The connection is opened before Fill, so the adapter leaves it open and the explicit
        ' Close is what releases it.
        sqlconn.Open()
        Dim da As New SqlClient.SqlDataAdapter(sql_str, sqlconn)
        da.SelectCommand.Parameters.AddWithValue("@bankrat", If(bankrat, ""))
        da.Fill(Anspruchsgruppe)
        sqlconn.Close()
    End Function
    ''' <summary>
    ''' Same pattern as Get_Active_Anspruchsgruppe, for topic groups, with the result sorted by
    ''' Bezeichnung.
    ''' </summary>
    Public Function Get_Active_Themengruppen(ByVal bankrat As String) As Integer
        Themengruppe.Rows.Clear()
        Dim sqlconn As New SqlClient.SqlConnection(sConnectionString)

        Dim sql_str As String = "Select DISTINCT dbo.KB_Themengruppe.Themengruppenr, dbo.KB_Themengruppe.Bezeichnung, dbo.KB_Themengruppe.Beschreibung, dbo.KB_Themengruppe.aktiv, dbo.KB_Themengruppe.erstellt_am, "
        sql_str += " dbo.KB_Themengruppe.mutiert_am, dbo.KB_Themengruppe.mutierer"
        sql_str += " FROM            dbo.V_KB_Artikel1 INNER JOIN"
        sql_str += " dbo.KB_Themengruppe ON dbo.V_KB_Artikel1.Themengruppenr = dbo.KB_Themengruppe.Themengruppenr"

        sql_str = sql_str + " WHERE        (dbo.V_KB_Artikel1.Absender = @bankrat) order by bezeichnung"


        sqlconn.Open()
        Dim da As New SqlClient.SqlDataAdapter(sql_str, sqlconn)
        da.SelectCommand.Parameters.AddWithValue("@bankrat", If(bankrat, ""))
        da.Fill(Themengruppe)
        sqlconn.Close()
    End Function
End Class
