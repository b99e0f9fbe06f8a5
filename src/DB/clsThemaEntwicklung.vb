' Maps one row tied to a topic number, with a name, a document held as bytes and RTF text, to
' nullable SqlTypes fields, and moves it to and from the database through stored procedures.
' Insert, Update and Delete share Ausfuehren, which sends every field or, for Delete, only
' iThemaEntwicklungNr, and hands the command to the inherited Prozedur_Ausfuehren. SelectOne
' passes Felder_Laden as the loader for the row read, so iThemaEntwicklungNr must be set before
' any of these methods runs.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsThemaEntwicklung
    Inherits clsDBInteractionBase

    Private m_iThemaEntwicklungNr              As SqlInt32
    Public Property iThemaEntwicklungNr() As SqlInt32
        Get
            iThemaEntwicklungNr = m_iThemaEntwicklungNr
        End Get
        Set (ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iThemaEntwicklungNr", "iThemaEntwicklungNr can't be NULL")
            End If
            m_iThemaEntwicklungNr = Value
        End Set
	End Property

    ''' <summary>
    ''' iThemaNr accepts Null and is sent as given; no matching topic is looked up here.
    ''' </summary>
    Private m_iThemaNr                         As SqlInt32
    Public Property iThemaNr() As SqlInt32
        Get
            iThemaNr = m_iThemaNr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iThemaNr = Value
        End Set
	End Property

    Private m_sBezeichnung                     As SqlString
    Public Property sBezeichnung() As SqlString
        Get
            sBezeichnung = m_sBezeichnung
        End Get
        Set (ByVal Value As SqlString)
            m_sBezeichnung = Value
        End Set
	End Property

    ''' <summary>
    ''' The document is held as SqlBinary, so the whole byte array stays with the object and is sent
    ''' in full on every insert and update.
    ''' </summary>
    Private m_blobDokument                     As SqlBinary
    Public Property blobDokument() As SqlBinary
        Get
            blobDokument = m_blobDokument
        End Get
        Set (ByVal Value As SqlBinary)
            m_blobDokument = Value
        End Set
	End Property

    ''' <summary>
    ''' RTF text is kept as a string. Ausfuehren sends it as VarChar 8000, so text over 8000
    ''' characters is cut when sent.
    ''' </summary>
    Private m_sRTFText                         As SqlString
    Public Property sRTFText() As SqlString
        Get
            sRTFText = m_sRTFText
        End Get
        Set (ByVal Value As SqlString)
            m_sRTFText = Value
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

#Region " Class Interface "
    ''' <summary>
    ''' Every field is sent, the document bytes included; iThemaEntwicklungNr must be set before
    ''' calling.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        ' True adds all nine fields as parameters.
        Return Ausfuehren("pr_ThemaEntwicklung_Insert", "Insert", True)
    End Function

    ''' <summary>
    ''' Every field is sent, loaded or not, so load with SelectOne before changing single fields.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Return Ausfuehren("pr_ThemaEntwicklung_Update", "Update", True)
    End Function

    Public Overrides Function Delete() As Boolean
        ' False sends only @iThemaEntwicklungNr.
        Return Ausfuehren("pr_ThemaEntwicklung_Delete", "Delete", False)
    End Function

    ''' <summary>
    ''' Runs one procedure that changes a row: with all fields or with the number only.
    ''' </summary>
    Private Function Ausfuehren(ByVal sProzedur As String, ByVal sMethode As String, ByVal bAlleFelder As Boolean) As Boolean
        Dim scmCommand As New SqlClient.SqlCommand(sProzedur)
        ' The number goes outside the If so that every procedure, Delete included, receives it. A
        ' Null field in any parameter is sent as NULL.
        scmCommand.Parameters.Add("@iThemaEntwicklungNr", SqlDbType.Int, 4).Value = m_iThemaEntwicklungNr
        If bAlleFelder Then
            scmCommand.Parameters.Add("@iThemaNr", SqlDbType.Int, 4).Value = m_iThemaNr
            scmCommand.Parameters.Add("@sBezeichnung", SqlDbType.VarChar, 255).Value = m_sBezeichnung
            ' SqlDbType.Image is given no size, so the byte array is sent at its full length. A
            ' Null SqlBinary goes as NULL.
            scmCommand.Parameters.Add("@blobDokument", SqlDbType.Image).Value = m_blobDokument
            scmCommand.Parameters.Add("@sRTFText", SqlDbType.VarChar, 8000).Value = m_sRTFText
            scmCommand.Parameters.Add("@bAktiv", SqlDbType.Bit, 1).Value = m_bAktiv
            scmCommand.Parameters.Add("@daErstellt_am", SqlDbType.DateTime, 8).Value = m_daErstellt_am
            scmCommand.Parameters.Add("@daMutiert_am", SqlDbType.DateTime, 8).Value = m_daMutiert_am
            scmCommand.Parameters.Add("@iMutierer", SqlDbType.Int, 4).Value = m_iMutierer
        End If
        ' The result of Prozedur_Ausfuehren is returned as is; the label reads, for example,
        ' 'clsThemaEntwicklung::Insert'.
        Return Prozedur_Ausfuehren(scmCommand, "clsThemaEntwicklung::" & sMethode)
    End Function

    ''' <summary>
    ''' Loads the entry whose number is in iThemaEntwicklungNr into the fields and returns the
    ''' table read; with no matching row the fields keep their values.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim scmCommand As New SqlClient.SqlCommand("pr_ThemaEntwicklung_SelectOne")
        scmCommand.Parameters.Add("@iThemaEntwicklungNr", SqlDbType.Int, 4).Value = m_iThemaEntwicklungNr
        Dim dtReturn As New DataTable("ThemaEntwicklung")
        ' Felder_Laden goes along by AddressOf as the row loader, and the table named
        ' ThemaEntwicklung is returned to the caller.
        Prozedur_Ausfuehren(scmCommand, "clsThemaEntwicklung::SelectOne", dtReturn, AddressOf Felder_Laden)
        Return dtReturn
    End Function

    Private Sub Felder_Laden(ByVal r As DataRow)
        ' The number column is read without a DBNull test and must hold a value. Each other column
        ' maps DBNull to the SqlTypes Null.
        m_iThemaEntwicklungNr = CInt(r("ThemaEntwicklungNr"))
        ' Column names drop the field's m_ and type prefix; for example, field m_blobDokument
        ' reads column Dokument.
        m_iThemaNr = If(r("ThemaNr") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("ThemaNr"))))
        m_sBezeichnung = If(r("Bezeichnung") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Bezeichnung"))))
        ' The Dokument column is cast straight to Byte() and wrapped in SqlBinary. It must hold
        ' binary data, because any other type fails the cast.
        m_blobDokument = If(r("Dokument") Is DBNull.Value, SqlBinary.Null, New SqlBinary(CType(r("Dokument"), Byte())))
        m_sRTFText = If(r("RTFText") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("RTFText"))))
        m_bAktiv = If(r("Aktiv") Is DBNull.Value, SqlBoolean.Null, New SqlBoolean(CBool(r("Aktiv"))))
        m_daErstellt_am = If(r("Erstellt_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Erstellt_am"))))
        m_daMutiert_am = If(r("Mutiert_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Mutiert_am"))))
        m_iMutierer = If(r("Mutierer") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("Mutierer"))))
    End Sub
#End Region

End Class
End Namespace 'end namespace Themenmanagement.DB
