Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' The program's settings row (table Applikation), read through pr_Applikation_SelectOne.
    ''' </summary>
    Public Class clsApplication
        Inherits clsDBInteractionBase

        Private m_iApplikationnr As SqlInt32
        Private m_sTmp_filepath As SqlString

        ''' <summary>
        ''' Sends iApplikationnr to pr_Applikation_SelectOne and hands the first row, if any, to
        ''' Felder_Laden; with no row the table is empty and sTmp_filepath keeps its value. A
        ''' failure is thrown as "clsApplication::SelectOne::Error occured."
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim scmCommand As New SqlCommand("pr_Applikation_SelectOne")
            scmCommand.Parameters.Add(New SqlParameter("@iApplikationnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iApplikationnr))
            Dim dtReturn As New DataTable("Applikation")
            Prozedur_Ausfuehren(scmCommand, "clsApplication::SelectOne", dtReturn, AddressOf Felder_Laden)
            Return dtReturn
        End Function

        ''' <summary>
        ''' Reads only Tmp_filepath from the row: the number stays as it was set, and DBNull becomes
        ''' SqlString.Null.
        ''' </summary>
        Private Sub Felder_Laden(ByVal r As DataRow)
            If r("Tmp_filepath") Is DBNull.Value Then
                m_sTmp_filepath = SqlString.Null
            Else
                m_sTmp_filepath = CType(r("Tmp_filepath"), String)
            End If
        End Sub

        Public Property iApplikationnr() As SqlInt32
            Get
                Return m_iApplikationnr
            End Get
            Set(ByVal Value As SqlInt32)
                ' Null is refused here, so the number can only be Null while it has never been
                ' set; an unset SqlInt32 field is Null and is sent as such.
                If Value.IsNull Then Throw New ArgumentOutOfRangeException("iApplikationnr", "iApplikationnr can't be NULL")
                m_iApplikationnr = Value
            End Set
        End Property

        Public Property sTmp_filepath() As SqlString
            Get
                Return m_sTmp_filepath
            End Get
            Set(ByVal Value As SqlString)
                m_sTmp_filepath = Value
            End Set
        End Property
    End Class
End Namespace
