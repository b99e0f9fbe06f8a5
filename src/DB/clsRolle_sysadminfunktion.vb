' Holds one row linking a role to a system administration function: an active flag, audit stamps,
' the function, role and client numbers, and the row's own number. All values are nullable
' SqlTypes behind plain get/set properties. Only the row number rejects Null on assignment, and
' nothing here reads from or writes to the database.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsRolle_sysadminfunktion
    Inherits clsDBInteractionBase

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

    Private m_iSysadminfnktnr                  As SqlInt32
    Public Property iSysadminfnktnr() As SqlInt32
        Get
            iSysadminfnktnr = m_iSysadminfnktnr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iSysadminfnktnr = Value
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

    ''' <summary>
    ''' Here the client number is named iMandant, while the other row classes use iMandantnr. Code
    ''' that copies values between them must map the names by hand.
    ''' </summary>
    Private m_iMandant                         As SqlInt32
    Public Property iMandant() As SqlInt32
        Get
            iMandant = m_iMandant
        End Get
        Set (ByVal Value As SqlInt32)
            m_iMandant = Value
        End Set
	End Property

    Private m_iRolle_sysadminfnktnr            As SqlInt32
    Public Property iRolle_sysadminfnktnr() As SqlInt32
        Get
            iRolle_sysadminfnktnr = m_iRolle_sysadminfnktnr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Setting Null throws ArgumentOutOfRangeException, yet the field itself is Null until
            ' it is first assigned. A reader can therefore still get Null back from a fresh
            ' object.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iRolle_sysadminfnktnr", "iRolle_sysadminfnktnr can't be NULL")
            End If
            m_iRolle_sysadminfnktnr = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.DB
