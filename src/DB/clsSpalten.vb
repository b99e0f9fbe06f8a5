' Describes how one column of a table is shown: the source table and column, a display name, the
' bReadonly and bAlsHacken flags, width, order, tip text and a number format, plus an active flag,
' audit stamps and a client number. Each value is a nullable SqlTypes field behind a get/set
' property. Four setters (iEintragnr, bReadonly, bAlsHacken, bAktiv) throw on Null, while the rest
' take anything. The namespace is written db in lower case, which Visual Basic treats as the same
' namespace as DB.
Imports System.Data.SqlTypes
Imports Themenmanagement.DB

Namespace db
''' <summary>
''' The full name Themenmanagement.DB.clsDBInteractionBase and the short name clsDBInteractionBase,
''' available through the Imports line, refer to the same base class.
''' </summary>
Public Class clsSpalten
    Inherits Themenmanagement.DB.clsDBInteractionBase

    Private m_iEintragnr                       As SqlInt32
    Public Property iEintragnr() As SqlInt32
        Get
            iEintragnr = m_iEintragnr
        End Get
        Set (ByVal Value As SqlInt32)
            ' A Null number is refused here. Every other integer field in this class, width and
            ' order included, accepts Null.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iEintragnr", "iEintragnr can't be NULL")
            End If
            m_iEintragnr = Value
        End Set
	End Property

    Private m_sTabelle                         As SqlString
    Public Property sTabelle() As SqlString
        Get
            sTabelle = m_sTabelle
        End Get
        Set (ByVal Value As SqlString)
            m_sTabelle = Value
        End Set
	End Property

    Private m_sTabellenspalte                  As SqlString
    Public Property sTabellenspalte() As SqlString
        Get
            sTabellenspalte = m_sTabellenspalte
        End Get
        Set (ByVal Value As SqlString)
            m_sTabellenspalte = Value
        End Set
	End Property

    Private m_sSpalte                          As SqlString
    Public Property sSpalte() As SqlString
        Get
            sSpalte = m_sSpalte
        End Get
        Set (ByVal Value As SqlString)
            m_sSpalte = Value
        End Set
	End Property

    ''' <summary>
    ''' The flags bReadonly, bAlsHacken and bAktiv each reject Null, so once assigned they are
    ''' strictly True or False. Before assignment they still hold Null, the SqlBoolean default.
    ''' </summary>
    Private m_bReadonly                        As SqlBoolean
    Public Property bReadonly() As SqlBoolean
        Get
            bReadonly = m_bReadonly
        End Get
        Set (ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bReadonly", "bReadonly can't be NULL")
            End If
            m_bReadonly = Value
        End Set
	End Property

    Private m_bAlsHacken                       As SqlBoolean
    Public Property bAlsHacken() As SqlBoolean
        Get
            bAlsHacken = m_bAlsHacken
        End Get
        Set (ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bAlsHacken", "bAlsHacken can't be NULL")
            End If
            m_bAlsHacken = Value
        End Set
	End Property

    ''' <summary>
    ''' Width and order accept any Int32 or Null. Negative or duplicate values are not caught here,
    ''' so any ordering rule must be kept by the caller.
    ''' </summary>
    Private m_iBreite                          As SqlInt32
    Public Property iBreite() As SqlInt32
        Get
            iBreite = m_iBreite
        End Get
        Set (ByVal Value As SqlInt32)
            m_iBreite = Value
        End Set
	End Property

    Private m_iReihenfolge                     As SqlInt32
    Public Property iReihenfolge() As SqlInt32
        Get
            iReihenfolge = m_iReihenfolge
        End Get
        Set (ByVal Value As SqlInt32)
            m_iReihenfolge = Value
        End Set
	End Property

    Private m_sTiptext                         As SqlString
    Public Property sTiptext() As SqlString
        Get
            sTiptext = m_sTiptext
        End Get
        Set (ByVal Value As SqlString)
            m_sTiptext = Value
        End Set
	End Property

    Private m_bAktiv                           As SqlBoolean
    Public Property bAktiv() As SqlBoolean
        Get
            bAktiv = m_bAktiv
        End Get
        Set (ByVal Value As SqlBoolean)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("bAktiv", "bAktiv can't be NULL")
            End If
            m_bAktiv = Value
        End Set
	End Property

    ''' <summary>
    ''' The audit dates are SqlDateTime, so a DateTime before 1753 cannot be converted into them.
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

    ''' <summary>
    ''' sNumberFormat is stored as given; its content is not checked against any format syntax here.
    ''' </summary>
    Private m_sNumberFormat                    As SqlString
    Public Property sNumberFormat() As SqlString
        Get
            sNumberFormat = m_sNumberFormat
        End Get
        Set (ByVal Value As SqlString)
            m_sNumberFormat = Value
        End Set
	End Property

End Class
End Namespace 'end namespace Themenmanagement.db
