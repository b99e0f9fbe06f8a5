Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' One variant (Ausprägung) of a communication entry, moved through the
    ''' pr_Kommunikationauspraegung procedures. Only iKommunikationAuspraegungNr refuses NULL.
    ''' </summary>
    Public Class clsKommunikationAuspraegung
        Inherits clsDBInteractionBase

        Private m_iKommunikationAuspraegungNr As SqlInt32

        ''' <summary>
        ''' Every field is sent; the number must be set before calling.
        ''' </summary>
        Public Overrides Function Insert() As Boolean
            Return Ausfuehren("pr_Kommunikationauspraegung_Insert", "Insert", True)
        End Function

        ''' <summary>
        ''' Every field is sent, loaded or not, so load with SelectOne before changing single fields.
        ''' </summary>
        Public Overrides Function Update() As Boolean
            Return Ausfuehren("pr_Kommunikationauspraegung_Update", "Update", True)
        End Function

        Public Overrides Function Delete() As Boolean
            Return Ausfuehren("pr_Kommunikationauspraegung_Delete", "Delete", False)
        End Function

        ''' <summary>
        ''' Runs one procedure that changes a row: with all fields or with the number only.
        ''' </summary>
        Private Function Ausfuehren(ByVal sProzedur As String, ByVal sMethode As String, ByVal bAlleFelder As Boolean) As Boolean
            Dim scmCommand As New SqlCommand(sProzedur)
            scmCommand.Parameters.Add("@iKommunikationAuspraegungNr", SqlDbType.Int, 4).Value = m_iKommunikationAuspraegungNr
            If bAlleFelder Then
                scmCommand.Parameters.Add("@iKommunikationNr", SqlDbType.Int, 4).Value = iKommunikationNr
                scmCommand.Parameters.Add("@sBezeichnung", SqlDbType.VarChar, 255).Value = sBezeichnung
                scmCommand.Parameters.Add("@sBeschreibung", SqlDbType.VarChar, 4096).Value = sBeschreibung
                scmCommand.Parameters.Add("@bAktiv", SqlDbType.Bit, 1).Value = bAktiv
                scmCommand.Parameters.Add("@daErstellt_am", SqlDbType.DateTime, 8).Value = daErstellt_am
                scmCommand.Parameters.Add("@daMutiert_am", SqlDbType.DateTime, 8).Value = daMutiert_am
                scmCommand.Parameters.Add("@iMutierer", SqlDbType.Int, 4).Value = iMutierer
            End If
            Return Prozedur_Ausfuehren(scmCommand, "clsKommunikationAuspraegung::" & sMethode)
        End Function

        ''' <summary>
        ''' Loads the variant whose number is in iKommunikationAuspraegungNr into the fields and
        ''' returns the table read; with no matching row the fields keep their values.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim scmCommand As New SqlCommand("pr_Kommunikationauspraegung_SelectOne")
            scmCommand.Parameters.Add("@iKommunikationAuspraegungNr", SqlDbType.Int, 4).Value = m_iKommunikationAuspraegungNr
            Dim dtReturn As New DataTable("Kommunikationauspraegung")
            Prozedur_Ausfuehren(scmCommand, "clsKommunikationAuspraegung::SelectOne", dtReturn, AddressOf Felder_Laden)
            Return dtReturn
        End Function

        Private Sub Felder_Laden(ByVal r As DataRow)
            m_iKommunikationAuspraegungNr = CInt(r("KommunikationAuspraegungNr"))
            iKommunikationNr = If(r("KommunikationNr") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("KommunikationNr"))))
            sBezeichnung = If(r("Bezeichnung") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Bezeichnung"))))
            sBeschreibung = If(r("Beschreibung") Is DBNull.Value, SqlString.Null, New SqlString(CStr(r("Beschreibung"))))
            bAktiv = If(r("Aktiv") Is DBNull.Value, SqlBoolean.Null, New SqlBoolean(CBool(r("Aktiv"))))
            daErstellt_am = If(r("Erstellt_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Erstellt_am"))))
            daMutiert_am = If(r("Mutiert_am") Is DBNull.Value, SqlDateTime.Null, New SqlDateTime(CDate(r("Mutiert_am"))))
            iMutierer = If(r("Mutierer") Is DBNull.Value, SqlInt32.Null, New SqlInt32(CInt(r("Mutierer"))))
        End Sub

        Public Property iKommunikationAuspraegungNr() As SqlInt32
            Get
                Return m_iKommunikationAuspraegungNr
            End Get
            Set(ByVal Value As SqlInt32)
                If Value.IsNull Then Throw New ArgumentOutOfRangeException("iKommunikationAuspraegungNr", "iKommunikationAuspraegungNr can't be NULL")
                m_iKommunikationAuspraegungNr = Value
            End Set
        End Property

        Public Property iKommunikationNr As SqlInt32
        Public Property sBezeichnung As SqlString
        Public Property sBeschreibung As SqlString
        Public Property bAktiv As SqlBoolean
        Public Property daErstellt_am As SqlDateTime
        Public Property daMutiert_am As SqlDateTime
        Public Property iMutierer As SqlInt32
    End Class
End Namespace
