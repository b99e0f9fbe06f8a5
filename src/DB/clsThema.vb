Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
''' <summary>
''' One topic row. Only iThemanNr refuses NULL; every other field, including iKategorieNr, may be
''' NULL.
''' </summary>
Public Class clsThema
    Inherits clsDBInteractionBase

    Private m_iThemanNr                        As SqlInt32
    Public Property iThemanNr() As SqlInt32
        Get
            iThemanNr = m_iThemanNr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Checked before storing, so a rejected NULL keeps the previous number. A new instance
            ' reads NULL until the first set.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iThemanNr", "iThemanNr can't be NULL")
            End If
            m_iThemanNr = Value
        End Set
	End Property

    Private m_sTitel                           As SqlString
    Public Property sTitel() As SqlString
        Get
            sTitel = m_sTitel
        End Get
        Set (ByVal Value As SqlString)
            m_sTitel = Value
        End Set
	End Property

    Private m_iKategorieNr                     As SqlInt32
    Public Property iKategorieNr() As SqlInt32
        Get
            iKategorieNr = m_iKategorieNr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iKategorieNr = Value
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

    Private m_sSuchbegriffe                    As SqlString
    Public Property sSuchbegriffe() As SqlString
        Get
            sSuchbegriffe = m_sSuchbegriffe
        End Get
        Set (ByVal Value As SqlString)
            m_sSuchbegriffe = Value
        End Set
	End Property

    ''' <summary>
    ''' daGueltig_ab and daGueltig_bis are set independently. Nothing here requires one to precede
    ''' the other, and either may be NULL.
    ''' </summary>
    Private m_daGueltig_ab                     As SqlDateTime
    Public Property daGueltig_ab() As SqlDateTime
        Get
            daGueltig_ab = m_daGueltig_ab
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daGueltig_ab = Value
        End Set
	End Property

    ''' <summary>
    ''' Comparing SqlDateTime values where either side is NULL yields SqlBoolean.Null, which an If
    ''' treats as not true.
    ''' </summary>
    Private m_daGueltig_bis                    As SqlDateTime
    Public Property daGueltig_bis() As SqlDateTime
        Get
            daGueltig_bis = m_daGueltig_bis
        End Get
        Set (ByVal Value As SqlDateTime)
            m_daGueltig_bis = Value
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

    ''' <summary>
    ''' SqlDateTime rounds to 1/300 second, so a millisecond part of 1 reads back as 0. Exact
    ''' comparisons against DateTime values may therefore differ.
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

    ''' <summary>
    ''' bIssue and the iIssue_ and sIssue_ fields are stored independently. Setting bIssue to False
    ''' does not clear them.
    ''' </summary>
    Private m_bIssue                           As SqlBoolean
    Public Property bIssue() As SqlBoolean
        Get
            bIssue = m_bIssue
        End Get
        Set (ByVal Value As SqlBoolean)
            m_bIssue = Value
        End Set
	End Property

    ''' <summary>
    ''' iIssue_Relevant_QUAVAREL and iIssue_Relevant_Veraenderung take any Int32 or NULL; no range
    ''' is enforced here.
    ''' </summary>
    Private m_iIssue_Relevant_QUAVAREL              As SqlInt32
    Public Property iIssue_Relevant_QUAVAREL() As SqlInt32
        Get
            iIssue_Relevant_QUAVAREL = m_iIssue_Relevant_QUAVAREL
        End Get
        Set (ByVal Value As SqlInt32)
            m_iIssue_Relevant_QUAVAREL = Value
        End Set
	End Property

    Private m_iIssue_Relevant_Veraenderung     As SqlInt32
    Public Property iIssue_Relevant_Veraenderung() As SqlInt32
        Get
            iIssue_Relevant_Veraenderung = m_iIssue_Relevant_Veraenderung
        End Get
        Set (ByVal Value As SqlInt32)
            m_iIssue_Relevant_Veraenderung = Value
        End Set
	End Property

    Private m_sIssue_Bemerkung                 As SqlString
    Public Property sIssue_Bemerkung() As SqlString
        Get
            sIssue_Bemerkung = m_sIssue_Bemerkung
        End Get
        Set (ByVal Value As SqlString)
            m_sIssue_Bemerkung = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.DB
