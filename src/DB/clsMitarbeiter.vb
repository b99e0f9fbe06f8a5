Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' One employee row, read through the pr_Mitarbeiter_SelectOne procedure.
    ''' </summary>
    Public Class clsMitarbeiter
        Inherits clsDBInteractionBase

        Private m_iMitarbeiternr As SqlInt32
        Private m_sName As SqlString
        Private m_sVorname As SqlString
        Private m_sTgnummer As SqlString

        ''' <summary>
        ''' Loads the employee whose number is in iMitarbeiternr into the fields and returns the
        ''' table read; with no matching row the table is empty and the fields keep their values.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim scmCommand As New SqlCommand("pr_Mitarbeiter_SelectOne")
            scmCommand.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMitarbeiternr))
            Dim dtReturn As New DataTable("Mitarbeiter")
            Prozedur_Ausfuehren(scmCommand, "clsMitarbeiter::SelectOne", dtReturn, AddressOf Fill_Fields)
            Return dtReturn
        End Function

        ''' <summary>
        ''' Copies one Mitarbeiter row into the fields; DBNull becomes the Null of the field.
        ''' </summary>
        Protected Sub Fill_Fields(ByVal r As DataRow)
            m_iMitarbeiternr = CType(r("Mitarbeiternr"), Integer)
            m_sName = If(r("Name") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Name"))))
            m_sVorname = If(r("Vorname") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Vorname"))))
            m_sTgnummer = If(r("Tgnummer") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Tgnummer"))))
        End Sub

        Public Property iMitarbeiternr() As SqlInt32
            Get
                Return m_iMitarbeiternr
            End Get
            Set(ByVal Value As SqlInt32)
                If Value.IsNull Then Throw New ArgumentOutOfRangeException("iMitarbeiternr", "iMitarbeiternr can't be NULL")
                m_iMitarbeiternr = Value
            End Set
        End Property

        Public Property sName() As SqlString
            Get
                Return m_sName
            End Get
            Set(ByVal Value As SqlString)
                m_sName = Value
            End Set
        End Property

        Public Property sVorname() As SqlString
            Get
                Return m_sVorname
            End Get
            Set(ByVal Value As SqlString)
                m_sVorname = Value
            End Set
        End Property

        Public Property sTgnummer() As SqlString
            Get
                Return m_sTgnummer
            End Get
            Set(ByVal Value As SqlString)
                m_sTgnummer = Value
            End Set
        End Property
    End Class
End Namespace
