Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' A topic with the jobs the topic screens run on it; same pattern as ThemaEntwicklung and
    ''' Kommunikation. Every job works on the shared connection Globals.conn.
    ''' </summary>
    Public Class Thema
        Inherits clsThema
        Public daten As New DataTable
        ''' <summary>
        ''' True after Add_New, False after Save_Data or a delete; frmDetail removes a topic that is
        ''' still new when it closes.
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

        Public Shadows Sub Dispose()
            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' Gives "Name Vorname, Tgnummer" for a known employee; an unknown number comes back in
        ''' braces, e.g. 17 gives "{17}".
        ''' </summary>
        Public Function Get_Mutierer(ByVal nr As Integer) As String
            Dim m As New clsMitarbeiter
            Dim dt As DataTable
            m.cpMainConnectionProvider = conn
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

        Public Sub Get_Thema(ByVal Nr As Integer)
            Me.cpMainConnectionProvider = conn
            Me.iThemanNr = Nr
            conn.OpenConnection()
            daten = Me.SelectOne
            conn.CloseConnection(True)
            ' A missing topic leaves the fields as they were (Null on a new instance) and no Mutierer.
            MutiererText = If(Me.iMutierer.IsNull, "", Get_Mutierer(Me.iMutierer.Value))
        End Sub

        Public Sub Save_Data()
            Me.cpMainConnectionProvider = conn
            ' Every save stamps the logged-in employee and the current time.
            Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
            Me.daMutiert_am = Now
            conn.OpenConnection()
            Me.Update()
            conn.CloseConnection(True)
            Me.Neuer_Datensatz = False
        End Sub

        ''' <summary>
        ''' Inserts an active topic titled "Neues Thema" under a new number from the "Thema" key
        ''' sequence and returns the number. Every field is set, so nothing of a topic loaded
        ''' before is carried over. Category 0 stands for none yet: the detail form's category box
        ''' sets one when the topic is saved.
        ''' </summary>
        Public Function Add_New() As Integer
            Dim key As New clsMyKey_Tabelle
            Dim neunr As Long
            key.cpMainConnectionProvider = conn
            neunr = key.get_dbkey("Thema")
            key.Dispose()
            Me.iThemanNr = neunr
            Me.sTitel = "Neues Thema"
            Me.iKategorieNr = 0
            Me.sBeschreibung = ""
            Me.sSuchbegriffe = ""
            Me.daGueltig_ab = SqlDateTime.Null
            Me.daGueltig_bis = SqlDateTime.Null
            Me.bAktiv = True
            Me.bIssue = False
            Me.iIssue_Relevant_QUAVAREL = SqlInt32.Null
            Me.iIssue_Relevant_Veraenderung = SqlInt32.Null
            Me.sIssue_Bemerkung = ""
            Me.daErstellt_am = Now
            Me.daMutiert_am = Now
            Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
            Me.cpMainConnectionProvider = conn
            conn.OpenConnection()
            Me.Insert()
            conn.CloseConnection(True)
            Me.Neuer_Datensatz = True
            Return neunr
        End Function

        ''' <summary>
        ''' Removes the row of topic themanr itself, unlike Delete_Thema.
        ''' </summary>
        Public Shadows Sub Delete(ByVal themanr As Integer)
            Me.cpMainConnectionProvider = conn
            Me.iThemanNr = themanr
            conn.OpenConnection()
            MyBase.Delete()
            conn.CloseConnection(True)
            Me.Neuer_Datensatz = False
        End Sub

        ''' <summary>
        ''' Soft delete: the topic is marked inactive and stays in the table. With Basenr 0 the
        ''' loaded topic is meant, otherwise topic Basenr is loaded first.
        ''' </summary>
        Public Sub Delete_Thema(ByVal Basenr As Integer)
            If Basenr <> 0 Then
                Get_Thema(Basenr)
            End If
            Me.cpMainConnectionProvider = conn
            Me.bAktiv = False
            Me.daMutiert_am = Now
            Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
            conn.OpenConnection()
            Me.Update()
            conn.CloseConnection(True)
            Me.Neuer_Datensatz = False
        End Sub

        ''' <summary>
        ''' All topics, inactive ones included, with every column of the topic table.
        ''' </summary>
        Public Function Get_Themen() As DataTable
            Me.cpMainConnectionProvider = conn
            conn.OpenConnection()
            Get_Themen = Me.SelectAll()
            conn.CloseConnection(True)
        End Function

        ''' <summary>
        ''' The topics whose free texts (saved by sp_update_freitext) contain text, each once:
        ''' Themannr, Kategorienr, Titel.
        ''' </summary>
        Public Function Freitext_Suche(ByVal text As String) As DataTable
            Return Get_Daten("sp_freitext_suche", "@text", text)
        End Function

        ''' <summary>
        ''' The journal rows of the loaded topic, newest first.
        ''' </summary>
        Public Function Get_Journal() As DataTable
            Return Get_Daten("sp_get_journal", "@themanr", Me.iThemanNr.Value)
        End Function

        Private Function Get_Daten(ByVal sProzedur As String, ByVal sParameter As String, ByVal oWert As Object) As DataTable
            Me.cpMainConnectionProvider = conn
            Dim scmCommand As New SqlCommand(sProzedur)
            scmCommand.Parameters.AddWithValue(sParameter, oWert)
            Return Lesen(scmCommand, m_scoMainConnection, New DataTable("Daten"))
        End Function
    End Class
End Namespace
