' Wraps one Kommunikationauspraegung record from the base data class with load, insert, copy,
' update, soft-delete and hard-delete steps. Each step opens and closes the shared conn around a
' single base-class call. Writes stamp iMutierer with Globals.clsmitarbeiter.iMitarbeiternr and
' the mutation date with the current time. New keys come from clsMyKey_Tabelle.get_dbkey. After a
' load, MutiererText holds a readable form of iMutierer.
Imports Themenmanagement.db

Namespace DB
Public Class Auspraegung
    Inherits Themenmanagement.db.clsKommunikationAuspraegung

    ''' <summary>
    ''' Holds the table returned by the last SelectOne in Get_Kommunikationauspraegung; no other
    ''' method here refreshes it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set True after Create_Copy or Add_New inserts, and reset to False by Save_Data,
    ''' Delete_Auspraegung and Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Private mMutierer As String
    Public Property MutiererText() As String
        Set(ByVal value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property
    Public Sub Dispose()
        MyBase.Dispose()
        Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds display text for an employee number. With no matching clsMitarbeiter row it returns
    ''' the number in braces, so 17 gives "{17}"; otherwise it returns "Name Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Muti As New db.clsMitarbeiter
        Dim d As New DataTable
        Muti.cpMainConnectionProvider = conn
        Muti.iMitarbeiternr = nr
        d = Muti.SelectOne
        If d.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = Muti.sName.ToString & " " & Muti.sVorname.ToString & ", " & Muti.sTgnummer.ToString
        End If
        Muti.Dispose()
        d.Dispose()
    End Function

    Public Function Get_Kommunikationauspraegung(ByVal Nr As Integer)
        Dim ex As Exception
        Me.cpMainConnectionProvider = conn
        Me.iKommunikationAuspraegungNr = Nr
        conn.OpenConnection()
        daten = SelectOne()
        conn.CloseConnection(True)
        Try

        Catch ex
        End Try
        ' Resolved from whatever iMutierer holds once SelectOne has run, so it reflects the loaded
        ' record.
        MutiererText = Get_Mutierer(Me.iMutierer)
    End Function

    Public Function Save_Data() As Integer
        Me.cpMainConnectionProvider = conn
        ' Writes back the fields exactly as currently set on the object, restamped with the number
        ' held in Globals.clsmitarbeiter and the current time.
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        Me.daMutiert_am = Now
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With a nonzero Basenr, the stored record is first loaded into this object, so the insert
    ''' duplicates its fields under a new key with fresh creation and mutation stamps. With 0, the
    ''' fields already on the object are inserted as they stand. Returns the new key.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        Dim neunr As Long
        If Basenr <> 0 Then
            Get_Kommunikationauspraegung(Basenr)
        End If
        Dim key As New clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        neunr = key.get_dbkey("Kommunikationauspraegung")
        key.Dispose()
        Me.cpMainConnectionProvider = conn
        Me.iKommunikationAuspraegungNr = neunr
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = True
        Return neunr
    End Function

    ''' <summary>
    ''' Soft delete: the row stays in the table with bAktiv set to False and a new mutation stamp,
    ''' unlike Delete, which removes the row.
    ''' </summary>
    Public Function Delete_Auspraegung(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Kommunikationauspraegung(Basenr)
        End If
        Me.cpMainConnectionProvider = conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        conn.OpenConnection()
        Update()
        conn.CloseConnection(True)


        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Removes the row through the base-class Delete; with Basenr 0 it acts on the key already set
    ''' on this object.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Kommunikationauspraegung(Basenr)
        End If
        Me.cpMainConnectionProvider = conn
        conn.OpenConnection()
        MyBase.Delete()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Inserts a new active record under kommunikationnr with an empty sBeschreibung and the given
    ''' Bezeichnung, and returns the key drawn from the key table.
    ''' </summary>
    Public Function Add_New(ByVal kommunikationnr As Integer, ByVal Bezeichnung As String) As Integer
        Dim neunr As Long
        Dim key As New clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        neunr = key.get_dbkey("Kommunikationauspraegung")
        key.Dispose()
        Me.iKommunikationAuspraegungNr = neunr
        Me.iKommunikationNr = kommunikationnr
        Me.sBeschreibung = ""
        Me.sBezeichnung = Bezeichnung
        Me.bAktiv = True
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Globals.clsmitarbeiter.iMitarbeiternr
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Insert()
        conn.CloseConnection(True)

        Me.Neuer_Datensatz = True
        Return neunr
    End Function

End Class
End Namespace
