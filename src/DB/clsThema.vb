' Maps one topic row to nullable SqlTypes fields and moves it to and from the database through
' stored procedures. Insert, Update and Delete all go through Ausfuehren, which builds a
' SqlCommand for the named procedure and hands it to the inherited Prozedur_Ausfuehren; Delete
' sends only the topic number. SelectOne passes Felder_Laden along as a row loader so the fields
' can be filled from the row read, while SelectAll passes no loader. Because SelectOne and the
' change methods read the private fields, iThemanNr must be set before any of them is called.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsThema
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' Every procedure call sends the number first. The setter refuses Null, yet a new object holds
    ''' Null here until it is assigned, and Felder_Laden writes the field directly without this
    ''' guard.
    ''' </summary>
    Private m_iThemanNr                        As SqlInt32
    Public Property iThemanNr() As SqlInt32
        Get
            iThemanNr = m_iThemanNr
        End Get
        Set (ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iThemanNr", "iThemanNr can't be NULL")
            End If
            m_iThemanNr = Value
        End Set
	End Property

    Private m_sTitel                           As SqlString
    Public Property sTitel() As SqlString
        Get
            sTitel = m_sTitel
        End Get
        Set (ByVal Value As SqlString)
            m_sTitel = Value
        End Set
	End Property

    Private m_iKategorieNr                     As SqlInt32
    Public Property iKategorieNr() As SqlInt32
        Get
            iKategorieNr = m_iKategorieNr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iKategorieNr = Value
        End Set
	End Property

    Private m_sBeschreibung                    As SqlString
    Public Property sBeschreibung() As SqlString
        Get
            sBeschreibung = m_sBeschreibung
        End Get
        Set (ByVal Value As SqlString)
            m_sBeschreibung = Value
        End Set
	End Property

    Private m_sSuchbegriffe                    As SqlString
    Public Property sSuchbegriffe() As SqlString
        Get
            sSuchbegriffe = m_sSuchbegriffe
        End Get
        Set (ByVal Value As SqlString)
            m_sSuchbegriffe = Value
        End Set
	End Property

    ''' <summary>
    ''' Neither date setter compares ab with bis. A range whose bis lies before its ab is stored and
    ''' sent as given.
    ''' </summary>
    Private m_daGueltig_ab                     As SqlDateTime
    Public Property daGueltig_ab() As SqlDateTime
        Get
            daGueltig_ab = m_daGueltig_ab
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daGueltig_ab = Value
        End Set
	End Property

    Private m_daGueltig_bis                    As SqlDateTime
    Public Property daGueltig_bis() As SqlDateTime
        Get
            daGueltig_bis = m_daGueltig_bis
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daGueltig_bis = Value
        End Set
	End Property

    Private m_bAktiv                           As SqlBoolean
    Public Property bAktiv() As SqlBoolean
        Get
            bAktiv = m_bAktiv
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bAktiv = Value
        End Set
	End Property

    Private m_daErstellt_am                    As SqlDateTime
    Public Property daErstellt_am() As SqlDateTime
        Get
            daErstellt_am = m_daErstellt_am
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daErstellt_am = Value
        End Set
	End Property

    Private m_daMutiert_am                     As SqlDateTime
    Public Property daMutiert_am() As SqlDateTime
        Get
            daMutiert_am = m_daMutiert_am
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daMutiert_am = Value
        End Set
	End Property

    Private m_iMutierer                        As SqlInt32
    Public Property iMutierer() As SqlInt32
        Get
            iMutierer = m_iMutierer
        End Get
        Set (ByVal Value As SqlInt32)
            m_iMutierer = Value
        End Set
	End Property

    ''' <summary>
    ''' bIssue and the three Issue fields after it are sent with every insert and update.
    ''' Felder_Laden fills them like the other columns.
    ''' </summary>
    Private m_bIssue                           As SqlBoolean
    Public Property bIssue() As SqlBoolean
        Get
            bIssue = m_bIssue
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bIssue = Value
        End Set
	End Property

    ''' <summary>
    ''' iIssue_Relevant_QUAVAREL and iIssue_Relevant_Veraenderung take any Int32 or NULL; no range
    ''' is enforced here.
    ''' </summary>
    Private m_iIssue_Relevant_QUAVAREL              As SqlInt32
    Public Property iIssue_Relevant_QUAVAREL() As SqlInt32
        Get
            iIssue_Relevant_QUAVAREL = m_iIssue_Relevant_QUAVAREL
        End Get
        Set (ByVal Value As SqlInt32)
            m_iIssue_Relevant_QUAVAREL = Value
        End Set
	End Property

    Private m_iIssue_Relevant_Veraenderung     As SqlInt32
    Public Property iIssue_Relevant_Veraenderung() As SqlInt32
        Get
            iIssue_Relevant_Veraenderung = m_iIssue_Relevant_Veraenderung
        End Get
        Set (ByVal Value As SqlInt32)
            m_iIssue_Relevant_Veraenderung = Value
        End Set
	End Property

    Private m_sIssue_Bemerkung                 As SqlString
    Public Property sIssue_Bemerkung() As SqlString
        Get
            sIssue_Bemerkung = m_sIssue_Bemerkung
        End Get
        Set (ByVal Value As SqlString)
            m_sIssue_Bemerkung = Value
        End Set
	End Property

#Region " Class Interface "
    ''' <summary>
    ''' Every field is sent; iThemanNr must be set before calling. pr_Thema_Insert and
    ''' pr_Thema_Update store a NULL validity date as 01.01.1900, the mark of an unset date that
    ''' the topic screens show blank.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        ' The third argument, True, makes Ausfuehren add all fifteen fields as parameters.
        Return Ausfuehren("pr_Thema_Insert", "Insert", True)
    End Function

    ''' <summary>
    ''' Every field is sent, loaded or not, so load with SelectOne before changing single fields.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Return Ausfuehren("pr_Thema_Update", "Update", True)
    End Function

    Public Overrides Function Delete() As Boolean
        ' Passing False limits the command to @iThemanNr, so the other fields may hold anything
        ' when deleting.
        Return Ausfuehren("pr_Thema_Delete", "Delete", False)
    End Function

    ''' <summary>
    ''' Runs one procedure that changes a row: with all fields or with the number only.
    ''' </summary>
    Private Function Ausfuehren(ByVal sProzedur As String, ByVal sMethode As String, ByVal bAlleFelder As Boolean) As Boolean
        ' Only the procedure name is set on the command; no CommandType or connection is assigned
        ' in this class.
        Dim scmCommand As New SqlClient.SqlCommand(sProzedur)
        ' Each parameter value is the SqlTypes field itself, so a Null field reaches the procedure
        ' as database NULL. The number is added outside the If so that every procedure, Delete
        ' included, receives it.
        scmCommand.Parameters.Add("@iThemanNr", SqlDbType.Int, 4).Value = m_iThemanNr
        If bAlleFelder Then
            ' Title and search terms go as VarChar 255, so longer text is cut to 255 characters
            ' when the parameter is sent.
            scmCommand.Parameters.Add("@sTitel", SqlDbType.VarChar, 255).Value = m_sTitel
            scmCommand.Parameters.Add("@iKategorieNr", SqlDbType.Int, 4).Value = m_iKategorieNr
            ' Description and issue remark have room for 4096 characters; longer text is cut to
            ' that size when sent.
            scmCommand.Parameters.Add("@sBeschreibung", SqlDbType.VarChar, 4096).Value = m_sBeschreibung
            scmCommand.Parameters.Add("@sSuchbegriffe", SqlDbType.VarChar, 255).Value = m_sSuchbegriffe
            ' Dates go as DateTime with size 8, the eight-byte SQL Server datetime. A Null date is
            ' passed on as NULL.
            scmCommand.Parameters.Add("@daGueltig_ab", SqlDbType.DateTime, 8).Value = m_daGueltig_ab
            scmCommand.Parameters.Add("@daGueltig_bis", SqlDbType.DateTime, 8).Value = m_daGueltig_bis
            scmCommand.Parameters.Add("@bAktiv", SqlDbType.Bit, 1).Value = m_bAktiv
            scmCommand.Parameters.Add("@daErstellt_am", SqlDbType.DateTime, 8).Value = m_daErstellt_am
            scmCommand.Parameters.Add("@daMutiert_am", SqlDbType.DateTime, 8).Value = m_daMutiert_am
            scmCommand.Parameters.Add("@iMutierer", SqlDbType.Int, 4).Value = m_iMutierer
            scmCommand.Parameters.Add("@bIssue", SqlDbType.Bit, 1).Value = m_bIssue
            scmCommand.Parameters.Add("@iIssue_Relevant_QUAVAREL", SqlDbType.Int, 4).Value = m_iIssue_Relevant_QUAVAREL
            scmCommand.Parameters.Add("@iIssue_Relevant_Veraenderung", SqlDbType.Int, 4).Value = m_iIssue_Relevant_Veraenderung
            scmCommand.Parameters.Add("@sIssue_Bemerkung", SqlDbType.VarChar, 4096).Value = m_sIssue_Bemerkung
        End If
        ' The Boolean comes straight from Prozedur_Ausfuehren. The label passed with it is built
        ' from the class name and sMethode, for example 'clsThema::Update'.
        Return Prozedur_Ausfuehren(scmCommand, "clsThema::" & sMethode)
    End Function

    ''' <summary>
    ''' Loads the topic whose number is in iThemanNr into the fields and returns the table read;
    ''' with no matching row the fields keep their values.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim scmCommand As New SqlClient.SqlCommand("pr_Thema_SelectOne")
        scmCommand.Parameters.Add("@iThemanNr", SqlDbType.Int, 4).Value = m_iThemanNr
        Dim dtReturn As New DataTable("Thema")
        ' Felder_Laden is handed over by AddressOf as the loader for the row read. The DataTable
        ' named Thema is passed in and then returned to the caller, whatever it contains.
        Prozedur_Ausfuehren(scmCommand, "clsThema::SelectOne", dtReturn, AddressOf Felder_Laden)
        Return dtReturn
    End Function

    ''' <summary>
    ''' Returns all topics as a table; the fields of this object are left untouched.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim dtReturn As New DataTable("Thema")
        Prozedur_Ausfuehren(New SqlClient.SqlCommand("pr_Thema_SelectAll"), "clsThema::SelectAll", dtReturn)
        Return dtReturn
    End Function

    Private Sub Felder_Laden(ByVal r As DataRow)
        ' The number column is read without a DBNull test and must hold a value. Every other
        ' column turns DBNull into the matching SqlTypes Null and wraps any other value in a new
        ' SqlTypes value.
        m_iThemanNr = CInt(r("ThemanNr"))
        ' Each If picks between the Null value and a converted one. For example, a Titel of DBNull
        ' gives SqlString.Null, while 'Budget' gives a SqlString holding 'Budget'.
        m_sTitel = If(r("Titel") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Titel"))))
        m_iKategorieNr = If(r("KategorieNr") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("KategorieNr"))))
        m_sBeschreibung = If(r("Beschreibung") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Beschreibung"))))
        m_sSuchbegriffe = If(r("Suchbegriffe") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Suchbegriffe"))))
        ' CDate turns the stored value into a Date before it is wrapped in a new SqlDateTime.
        m_daGueltig_ab = If(r("Gueltig_ab") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Gueltig_ab"))))
        m_daGueltig_bis = If(r("Gueltig_bis") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Gueltig_bis"))))
        m_bAktiv = If(r("Aktiv") Is DBNull.Value, SqlBoolean.Null, New SqlBoolean(CBool(r("Aktiv"))))
        m_daErstellt_am = If(r("Erstellt_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Erstellt_am"))))
        m_daMutiert_am = If(r("Mutiert_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Mutiert_am"))))
        m_iMutierer = If(r("Mutierer") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("Mutierer"))))
        ' Column names are the field names without the m_ and type prefix; for example, field
        ' m_bIssue reads column Issue. Renaming a column means changing the matching key string
        ' here.
        m_bIssue = If(r("Issue") Is DBNull.Value, SqlBoolean.Null, New SqlBoolean(CBool(r("Issue"))))
        m_iIssue_Relevant_QUAVAREL = If(r("Issue_Relevant_QUAVAREL") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("Issue_Relevant_QUAVAREL"))))
        m_iIssue_Relevant_Veraenderung = If(r("Issue_Relevant_Veraenderung") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("Issue_Relevant_Veraenderung"))))
        m_sIssue_Bemerkung = If(r("Issue_Bemerkung") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Issue_Bemerkung"))))
    End Sub
#End Region

End Class
End Namespace 'end namespace Themenmanagement.DB
