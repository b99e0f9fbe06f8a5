' Represents one topic-group record whose columns sit in SqlTypes fields, letting any of them be a
' database NULL. The properties just read and write those fields; the only rule kept is that
' iThemengruppenr can't be set to NULL.
Namespace DB
Public Class clsKB_Themengruppe
    Inherits clsDBInteractionBase

    'KB_Themengruppe
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_iMutierer As SqlTypes.SqlInt32
    ''' <summary>
    ''' Starts as NULL, since an unassigned SqlInt32 is NULL; only the setter blocks NULL later.
    ''' </summary>
    Private m_iThemengruppenr As SqlTypes.SqlInt32
    Private m_sBezeichnung As SqlTypes.SqlString
    Private m_sBeschreibung As SqlTypes.SqlString


    Public Property iThemengruppenr() As SqlTypes.SqlInt32
        Get
            Return m_iThemengruppenr
        End Get
        Set(ByVal value As SqlTypes.SqlInt32)
            ' Checked before the assignment, so a rejected NULL leaves the earlier number in
            ' place.
            If value.IsNull Then Throw New ArgumentOutOfRangeException("iThemengruppenr", "iThemengruppenr can't be NULL")
            m_iThemengruppenr = value

        End Set
    End Property
    Public Property sBezeichnung() As SqlTypes.SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal value As SqlTypes.SqlString)
            ' Stored with no trimming or length check; NULL and empty strings both pass.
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
            ' Nothing links daMutiert_am to daErstellt_am, so a change time before the creation
            ' time is stored as given.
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
