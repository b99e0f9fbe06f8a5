' Holds one sender record as nullable SqlTypes fields that callers read and write through
' properties; no database call is written in this class. Only iAbsenderNr refuses NULL, and every
' other setter stores what it is given.
Namespace DB
Public Class clsKB_Absender
    Inherits clsDBInteractionBase

    'kb_Absender 
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iAbsenderNr As SqlTypes.SqlInt32
    Private m_sBezeichnung As SqlTypes.SqlString
    Private m_sBeschreibung As SqlTypes.SqlString


    Public Property iAbsenderNr() As SqlTypes.SqlInt32
        Get
            Return m_iAbsenderNr
        End Get
        Set(ByVal value As SqlTypes.SqlInt32)
            ' Passing SqlInt32.Null throws ArgumentOutOfRangeException naming iAbsenderNr. A new
            ' object still reports NULL here until a value is assigned, since an unset SqlInt32
            ' field is NULL.
            If value.IsNull Then Throw New ArgumentOutOfRangeException("iAbsenderNr", "iAbsenderNr can't be NULL")
            m_iAbsenderNr = value

        End Set
    End Property
    Public Property sBezeichnung() As SqlTypes.SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal value As SqlTypes.SqlString)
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
            ' bAktiv is three-valued (True, False or NULL), and NULL is accepted without check.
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
            ' daErstellt_am, daMutiert_am and iMutierer are plain stored values; nothing in this
            ' class updates them when other properties change.
            m_iMutierer = value
        End Set
    End Property
End Class
End Namespace
