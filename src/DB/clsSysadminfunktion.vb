' Holds one system administration function as nullable SqlTypes values: its number, name, parent
' number, sort position, two image indexes, four window position and size numbers, description,
' client and language numbers, active flag, audit stamps, and the strings sDomaintable and
' sKeyFields. Three setters refuse Null (iSysadminfnktnr, iMandantnr, iSprache); all other
' properties store whatever they are given. Nothing here queries the database, so the object is
' only filled and read through its properties.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace DB
Public Class clsSysadminfunktion
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' A Null number is rejected on assignment, but a fresh object still holds Null here until a
    ''' number is set.
    ''' </summary>
    Private m_iSysadminfnktnr                  As SqlInt32
    Public Property iSysadminfnktnr() As SqlInt32
        Get
            iSysadminfnktnr = m_iSysadminfnktnr
        End Get
        Set (ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iSysadminfnktnr", "iSysadminfnktnr can't be NULL")
            End If
            m_iSysadminfnktnr = Value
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
    ''' iParentID refers to another row by number only. Nothing here checks that the parent exists,
    ''' that it differs from iSysadminfnktnr, or that chains of parents come to an end.
    ''' </summary>
    Private m_iParentID                        As SqlInt32
    Public Property iParentID() As SqlInt32
        Get
            iParentID = m_iParentID
        End Get
        Set (ByVal Value As SqlInt32)
            m_iParentID = Value
        End Set
	End Property

    ''' <summary>
    ''' iSort is stored as given; ties and gaps are not resolved here.
    ''' </summary>
    Private m_iSort                            As SqlInt32
    Public Property iSort() As SqlInt32
        Get
            iSort = m_iSort
        End Get
        Set (ByVal Value As SqlInt32)
            m_iSort = Value
        End Set
	End Property

    ''' <summary>
    ''' The two image indexes are plain numbers and may be Null. Whether they fall inside any image
    ''' list is not checked.
    ''' </summary>
    Private m_iImageIndex                      As SqlInt32
    Public Property iImageIndex() As SqlInt32
        Get
            iImageIndex = m_iImageIndex
        End Get
        Set (ByVal Value As SqlInt32)
            m_iImageIndex = Value
        End Set
	End Property

    Private m_iImageIndexOpen                  As SqlInt32
    Public Property iImageIndexOpen() As SqlInt32
        Get
            iImageIndexOpen = m_iImageIndexOpen
        End Get
        Set (ByVal Value As SqlInt32)
            m_iImageIndexOpen = Value
        End Set
	End Property

    ''' <summary>
    ''' iFtop, iFleft, iFwidth and iFheight take any Int32 or Null. Zero or negative sizes are
    ''' stored unchanged.
    ''' </summary>
    Private m_iFtop                            As SqlInt32
    Public Property iFtop() As SqlInt32
        Get
            iFtop = m_iFtop
        End Get
        Set (ByVal Value As SqlInt32)
            m_iFtop = Value
        End Set
	End Property

    Private m_iFleft                           As SqlInt32
    Public Property iFleft() As SqlInt32
        Get
            iFleft = m_iFleft
        End Get
        Set (ByVal Value As SqlInt32)
            m_iFleft = Value
        End Set
	End Property

    Private m_iFwidth                          As SqlInt32
    Public Property iFwidth() As SqlInt32
        Get
            iFwidth = m_iFwidth
        End Get
        Set (ByVal Value As SqlInt32)
            m_iFwidth = Value
        End Set
	End Property

    Private m_iFheight                         As SqlInt32
    Public Property iFheight() As SqlInt32
        Get
            iFheight = m_iFheight
        End Get
        Set (ByVal Value As SqlInt32)
            m_iFheight = Value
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
    ''' iMandantnr and iSprache both refuse Null. Together with the function number, they are the
    ''' three values that are always present once assigned.
    ''' </summary>
    Private m_iMandantnr                       As SqlInt32
    Public Property iMandantnr() As SqlInt32
        Get
            iMandantnr = m_iMandantnr
        End Get
        Set (ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iMandantnr", "iMandantnr can't be NULL")
            End If
            m_iMandantnr = Value
        End Set
	End Property

    Private m_iSprache                         As SqlInt32
    Public Property iSprache() As SqlInt32
        Get
            iSprache = m_iSprache
        End Get
        Set (ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iSprache", "iSprache can't be NULL")
            End If
            m_iSprache = Value
        End Set
	End Property

    ''' <summary>
    ''' bAktiv has no guard here, so it can be True, False or Null.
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
    ''' The audit stamps and iMutierer are stored as given; no setter fills them in automatically.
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
    ''' sDomaintable and sKeyFields are plain SqlString values. No table or field name in them is
    ''' checked or parsed here.
    ''' </summary>
    Private m_sDomaintable                     As SqlString
    Public Property sDomaintable() As SqlString
        Get
            sDomaintable = m_sDomaintable
        End Get
        Set (ByVal Value As SqlString)
            m_sDomaintable = Value
        End Set
	End Property

    Private m_sKeyFields                       As SqlString
    Public Property sKeyFields() As SqlString
        Get
            sKeyFields = m_sKeyFields
        End Get
        Set (ByVal Value As SqlString)
            m_sKeyFields = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.DB
