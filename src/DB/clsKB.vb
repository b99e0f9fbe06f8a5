' Holds one knowledge-base article as SqlTypes fields, so each value can carry a database NULL as
' well as a real value. Every setter stores its value unchanged except iKBNummer, which rejects
' NULL. SelectAll is the only database access written here: it runs pr_KB_SelectAll through the
' inherited Prozedur_Ausfuehren and returns the table it passed in.
Namespace DB
Public Class clsKB
    Inherits clsDBInteractionBase

    'KB Details
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daGueltig_ab As SqlTypes.SqlDateTime
    Private m_daGueltig_bis As SqlTypes.SqlDateTime
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iKBNummer As SqlTypes.SqlInt32
    Private m_sBeschreibung As SqlTypes.SqlString
    Private m_sTitel As SqlTypes.SqlString
    Private m_sBotschaft_Text As SqlTypes.SqlString
    Private m_sSuchbegriffe As SqlTypes.SqlString


    Public Property iKBNummer() As SqlTypes.SqlInt32
        Get
            Return m_iKBNummer
        End Get
        Set(ByVal value As SqlTypes.SqlInt32)
            ' Assigning SqlInt32.Null throws ArgumentOutOfRangeException, so once the number is
            ' set it can't go back to NULL. An object that was never assigned a number still reads
            ' NULL here.
            If value.IsNull Then Throw New ArgumentOutOfRangeException("iKBNummer", "iKBNummer can't be NULL")
            m_iKBNummer = value
        End Set
    End Property
    Public Property sTitel() As SqlTypes.SqlString
        Get
            Return m_sTitel
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            m_sTitel = value
        End Set
    End Property
    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            m_sBeschreibung = value
        End Set
    End Property
    Public Property sSuchbegriffe() As SqlTypes.SqlString
        Get
            Return m_sSuchbegriffe
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            m_sSuchbegriffe = value
        End Set
    End Property
    Public Property daGueltig_ab() As SqlTypes.SqlDateTime
        Get
            Return m_daGueltig_ab
        End Get
        Set(ByVal value As SqlTypes.SqlDateTime)
            ' No check ties this to daGueltig_bis, so a start later than the end, or either date
            ' left NULL, is stored as given.
            m_daGueltig_ab = value
        End Set
    End Property
    Public Property daGueltig_bis() As SqlTypes.SqlDateTime
        Get
            Return m_daGueltig_bis
        End Get
        Set(ByVal value As SqlTypes.SqlDateTime)
            m_daGueltig_bis = value
        End Set
    End Property

    Public Property sBotschaft_Text() As SqlTypes.SqlString
        Get
            Return m_sBotschaft_Text
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            m_sBotschaft_Text = value
        End Set
    End Property


    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal value As SqlTypes.SqlBoolean)
            m_bAktiv = value
        End Set
    End Property
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal value As SqlTypes.SqlDateTime)
            m_daErstellt_am = value
        End Set
    End Property
    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal value As SqlTypes.SqlDateTime)
            m_daMutiert_am = value
        End Set
    End Property
    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal value As SqlTypes.SqlInt32)
            ' Stored unchanged; nothing here sets iMutierer, daMutiert_am or daErstellt_am
            ' automatically when other fields change.
            m_iMutierer = value
        End Set
    End Property

    ''' <summary>
    ''' Returns one row per article and linked sender, stakeholder group and topic group (view
    ''' V_KB_Artikel1), in the column order the presentation grid hides by position.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        ' A new, empty table is made on each call and passed to Prozedur_Ausfuehren with the
        ' command and a label naming this method. The same instance is returned, so results never
        ' carry over between calls.
        Dim dtReturn As DataTable = New DataTable("V_KB_Artikel1")
        Prozedur_Ausfuehren(New SqlClient.SqlCommand("pr_KB_SelectAll"), "clsKB::SelectAll", dtReturn)
        Return dtReturn
    End Function
End Class
End Namespace
