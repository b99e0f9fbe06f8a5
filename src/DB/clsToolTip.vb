' Holds one tooltip text for a named control on a named form, with an active flag and audit
' stamps, as nullable SqlTypes values behind get/set properties. Only iToolTipNr refuses Null, and
' nothing here reads from or writes to the database.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsToolTip
    Inherits clsDBInteractionBase

    Private m_iToolTipNr                       As SqlInt32
    Public Property iToolTipNr() As SqlInt32
        Get
            iToolTipNr = m_iToolTipNr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Assigning Null throws an ArgumentOutOfRangeException named after the property. A new
            ' object still starts with Null here until the number is set.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iToolTipNr", "iToolTipNr can't be NULL")
            End If
            m_iToolTipNr = Value
        End Set
	End Property

    ''' <summary>
    ''' Form and control names are stored as given, with no check that they exist or are unique
    ''' together. Two rows for the same pair are not prevented here.
    ''' </summary>
    Private m_sFormularName                    As SqlString
    Public Property sFormularName() As SqlString
        Get
            sFormularName = m_sFormularName
        End Get
        Set (ByVal Value As SqlString)
            m_sFormularName = Value
        End Set
	End Property

    Private m_sControlName                     As SqlString
    Public Property sControlName() As SqlString
        Get
            sControlName = m_sControlName
        End Get
        Set (ByVal Value As SqlString)
            m_sControlName = Value
        End Set
	End Property

    ''' <summary>
    ''' The tooltip text accepts any length or Null.
    ''' </summary>
    Private m_sToolTip                         As SqlString
    Public Property sToolTip() As SqlString
        Get
            sToolTip = m_sToolTip
        End Get
        Set (ByVal Value As SqlString)
            m_sToolTip = Value
        End Set
	End Property

    ''' <summary>
    ''' bAktiv may be Null as well as True or False.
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

End Class
End Namespace 'end namespace Themenmanagement.DB
