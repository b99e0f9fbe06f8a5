' Describes one securable item as nullable SqlTypes values: a form, an object type, the object, an
' item within it, a description and a level, plus an active flag, audit stamps and a client
' number. Properties are plain get/set pairs over private fields, and only iSecurityObjectNr
' refuses Null. No method here talks to the database, so the object is filled and read purely
' through its properties.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsSecurityObject
    Inherits clsDBInteractionBase

    Private m_iSecurityObjectNr                As SqlInt32
    Public Property iSecurityObjectNr() As SqlInt32
        Get
            iSecurityObjectNr = m_iSecurityObjectNr
        End Get
        Set (ByVal Value As SqlInt32)
            ' The guard stops a Null number from being stored through the property. A new object
            ' still holds Null here until the number is assigned.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iSecurityObjectNr", "iSecurityObjectNr can't be NULL")
            End If
            m_iSecurityObjectNr = Value
        End Set
	End Property

    ''' <summary>
    ''' The four strings are SqlString and accept any length or Null. No limit is checked before
    ''' they are stored.
    ''' </summary>
    Private m_sSecurityForm                    As SqlString
    Public Property sSecurityForm() As SqlString
        Get
            sSecurityForm = m_sSecurityForm
        End Get
        Set (ByVal Value As SqlString)
            m_sSecurityForm = Value
        End Set
	End Property

    Private m_sSecurityObjectType              As SqlString
    Public Property sSecurityObjectType() As SqlString
        Get
            sSecurityObjectType = m_sSecurityObjectType
        End Get
        Set (ByVal Value As SqlString)
            m_sSecurityObjectType = Value
        End Set
	End Property

    Private m_sSecurityObject                  As SqlString
    Public Property sSecurityObject() As SqlString
        Get
            sSecurityObject = m_sSecurityObject
        End Get
        Set (ByVal Value As SqlString)
            m_sSecurityObject = Value
        End Set
	End Property

    Private m_sSecurityObjectItem              As SqlString
    Public Property sSecurityObjectItem() As SqlString
        Get
            sSecurityObjectItem = m_sSecurityObjectItem
        End Get
        Set (ByVal Value As SqlString)
            m_sSecurityObjectItem = Value
        End Set
	End Property

    ''' <summary>
    ''' The member keeps the spelling Descriotion, and callers must use this exact name.
    ''' </summary>
    Private m_sSecurityObjectDescriotion       As SqlString
    Public Property sSecurityObjectDescriotion() As SqlString
        Get
            sSecurityObjectDescriotion = m_sSecurityObjectDescriotion
        End Get
        Set (ByVal Value As SqlString)
            m_sSecurityObjectDescriotion = Value
        End Set
	End Property

    ''' <summary>
    ''' Any Int32 or Null is accepted; no range is checked.
    ''' </summary>
    Private m_iLevel                           As SqlInt32
    Public Property iLevel() As SqlInt32
        Get
            iLevel = m_iLevel
        End Get
        Set (ByVal Value As SqlInt32)
            m_iLevel = Value
        End Set
	End Property

    ''' <summary>
    ''' bAktiv and the audit fields below accept Null, unlike the number at the top.
    ''' </summary>
    Private m_bAktiv                           As SqlBoolean
    Public Property bAktiv() As SqlBoolean
        Get
            bAktiv = m_bAktiv
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bAktiv = Value
        End Set
	End Property

    ''' <summary>
    ''' The audit dates are SqlDateTime, and the structure itself rejects dates before 1753. Any
    ''' DateTime converted into these fields must therefore already lie in that range.
    ''' </summary>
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

    Private m_iMandantnr                       As SqlInt32
    Public Property iMandantnr() As SqlInt32
        Get
            iMandantnr = m_iMandantnr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iMandantnr = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.DB
