' Holds one row linking a role to a security object as nullable SqlTypes values: read-only, active
' and invisible flags, audit stamps, and client, role and security object numbers. Each property
' is a plain get/set over its backing field, and only iRolle_securityobjectnr refuses Null. No
' method here reads from or writes to the database, so callers fill and read the object only
' through these properties and the members it inherits from clsDBInteractionBase.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsRolle_SecurityObject
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' The three flags are SqlBoolean, so each can be True, False or Null. A field that has never
    ''' been set holds Null, which is the default of the SqlTypes structures.
    ''' </summary>
    Private m_bReadonly                        As SqlBoolean
    Public Property bReadonly() As SqlBoolean
        Get
            bReadonly = m_bReadonly
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bReadonly = Value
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

    Private m_bInvisible                       As SqlBoolean
    Public Property bInvisible() As SqlBoolean
        Get
            bInvisible = m_bInvisible
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bInvisible = Value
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

    Private m_iMandantnr                       As SqlInt32
    Public Property iMandantnr() As SqlInt32
        Get
            iMandantnr = m_iMandantnr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iMandantnr = Value
        End Set
	End Property

    Private m_iRollenr                         As SqlInt32
    Public Property iRollenr() As SqlInt32
        Get
            iRollenr = m_iRollenr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iRollenr = Value
        End Set
	End Property

    Private m_iSecurityobjectnr                As SqlInt32
    Public Property iSecurityobjectnr() As SqlInt32
        Get
            iSecurityobjectnr = m_iSecurityobjectnr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iSecurityobjectnr = Value
        End Set
	End Property

    ''' <summary>
    ''' This field starts as Null like every other field here. The guard below only stops a caller
    ''' from setting Null; it does not force a value to be set.
    ''' </summary>
    Private m_iRolle_securityobjectnr          As SqlInt32
    Public Property iRolle_securityobjectnr() As SqlInt32
        Get
            iRolle_securityobjectnr = m_iRolle_securityobjectnr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Value.IsNull is tested instead of Is Nothing because SqlInt32 is a structure that
            ' marks a missing value with its own Null state. The exception carries the property
            ' name as its parameter name.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iRolle_securityobjectnr", "iRolle_securityobjectnr can't be NULL")
            End If
            m_iRolle_securityobjectnr = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.DB
