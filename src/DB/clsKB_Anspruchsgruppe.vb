' Carries one stakeholder-group record in SqlTypes fields, so each column can be a database NULL;
' it only stores values and issues no query itself. The group number is the single property whose
' setter rejects NULL.
Namespace DB
Public Class clsKB_Anspruchsgruppe
    Inherits clsDBInteractionBase

    'kb_Anspruchsgruppe
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iAnspruchgruppenr As SqlTypes.SqlInt32
    Private m_sBezeichnung As SqlTypes.SqlString
    Private m_sBeschreibung As SqlTypes.SqlString


    Public Property iAnspruchgruppenr() As SqlTypes.SqlInt32
        Get
            Return m_iAnspruchgruppenr
        End Get
        Set(ByVal value As SqlTypes.SqlInt32)
            ' SqlInt32.Null raises ArgumentOutOfRangeException with the property name, so callers
            ' holding a value that may be NULL must check IsNull first.
            If value.IsNull Then Throw New ArgumentOutOfRangeException("iAnspruchgruppenr", "iAnspruchgruppenr can't be NULL")
            m_iAnspruchgruppenr = value

        End Set
    End Property
    Public Property sBezeichnung() As SqlTypes.SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            ' Any string, empty or NULL, is kept as given; its length is not limited here.
            m_sBezeichnung = value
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
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal value As SqlTypes.SqlBoolean)
            ' NULL is accepted besides True and False.
            m_bAktiv = value
        End Set
    End Property
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal value As SqlTypes.SqlDateTime)
            ' Creation time, change time and changer are only set by callers; the class never
            ' fills them in.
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
            m_iMutierer = value
        End Set
    End Property
End Class
End Namespace
