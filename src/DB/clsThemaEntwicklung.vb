Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
''' <summary>
''' One history entry of a topic. Only iThemaEntwicklungNr refuses NULL. iThemaNr may be NULL, so
''' nothing here forces an entry to point at a topic.
''' </summary>
Public Class clsThemaEntwicklung
    Inherits clsDBInteractionBase

    Private m_iThemaEntwicklungNr              As SqlInt32
    Public Property iThemaEntwicklungNr() As SqlInt32
        Get
            iThemaEntwicklungNr = m_iThemaEntwicklungNr
        End Get
        Set (ByVal Value As SqlInt32)
            ' Checked before storing, so a rejected NULL keeps the previous number. A new instance
            ' reads NULL until the first set.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iThemaEntwicklungNr", "iThemaEntwicklungNr can't be NULL")
            End If
            m_iThemaEntwicklungNr = Value
        End Set
	End Property

    Private m_iThemaNr                         As SqlInt32
    Public Property iThemaNr() As SqlInt32
        Get
            iThemaNr = m_iThemaNr
        End Get
        Set (ByVal Value As SqlInt32)
            m_iThemaNr = Value
        End Set
	End Property

    Private m_sBezeichnung                     As SqlString
    Public Property sBezeichnung() As SqlString
        Get
            sBezeichnung = m_sBezeichnung
        End Get
        Set (ByVal Value As SqlString)
            m_sBezeichnung = Value
        End Set
	End Property

    ''' <summary>
    ''' A NULL SqlBinary differs from a zero-length one, and IsNull is True only for NULL.
    ''' blobDokument and sRTFText are set independently, so either, both or neither may hold
    ''' content.
    ''' </summary>
    Private m_blobDokument                     As SqlBinary
    Public Property blobDokument() As SqlBinary
        Get
            blobDokument = m_blobDokument
        End Get
        Set (ByVal Value As SqlBinary)
            m_blobDokument = Value
        End Set
	End Property

    Private m_sRTFText                         As SqlString
    Public Property sRTFText() As SqlString
        Get
            sRTFText = m_sRTFText
        End Get
        Set (ByVal Value As SqlString)
            m_sRTFText = Value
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
