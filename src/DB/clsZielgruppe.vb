' Holds one row of clsZielgruppe: its number, name, description, active flag and two audit dates,
' each a nullable SqlTypes value behind a plain get/set property. Only iZielgruppeNr refuses Null,
' and nothing here touches the database. Unlike every other row class here, it has no iMutierer
' field.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsZielgruppe
    Inherits clsDBInteractionBase

    Private m_iZielgruppeNr                    As SqlInt32
    Public Property iZielgruppeNr() As SqlInt32
        Get
            iZielgruppeNr = m_iZielgruppeNr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Null is refused on assignment; before the first assignment the field still holds
            ' Null.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iZielgruppeNr", "iZielgruppeNr can't be NULL")
            End If
            m_iZielgruppeNr = Value
        End Set
	End Property

    ''' <summary>
    ''' Name and description accept any length or Null, and no check for duplicates is made here.
    ''' </summary>
    Private m_sBezeichnung                     As SqlString
    Public Property sBezeichnung() As SqlString
        Get
            sBezeichnung = m_sBezeichnung
        End Get
        Set (ByVal Value As SqlString)
            m_sBezeichnung = Value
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

    ''' <summary>
    ''' bAktiv may be True, False or Null.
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

End Class
End Namespace 'end namespace Themenmanagement.DB
