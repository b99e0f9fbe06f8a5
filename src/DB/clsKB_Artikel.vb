' Keeps one article record in thirteen SqlTypes fields and exchanges it with SQL Server through
' five stored procedures. Insert and Update send every field, Delete and SelectOne send only the
' article number, and SelectAll sends nothing. Callers fill the fields through the properties
' before Insert or Update, or set iArtikelnr and call SelectOne to load them from the first
' returned row. Each method builds and disposes its own command. It opens and closes the
' connection only when the base class created it locally, and otherwise runs inside the provider's
' pending transaction. Each procedure reports a code through an output parameter, and any code
' other than 0, including NULL, ends in an exception.
Option Explicit On
Option Strict On
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Themenmanagement.DB
Imports Microsoft.VisualBasic

Namespace db

    ''' <summary>
    ''' Holds one key-message article and moves it to and from SQL Server through the
    ''' pr_KB_Artikel stored procedures. Connection, transaction, error code and row count come from
    ''' the base class. Every method either succeeds or throws; none returns False.
    ''' </summary>
    Public Class clsKB_Artikel
        Inherits Themenmanagement.DB.clsDBInteractionBase


#Region " Members "

        ''' <summary>
        ''' Each field maps to one procedure parameter and one result column with the same name
        ''' minus the prefix. A field that was never assigned holds its type's Null, because the
        ''' default value of a SqlTypes structure is Null, so Insert and Update send NULL for it.
        ''' </summary>
        Private m_bAktiv_Reaktiv As SqlBoolean
        Private m_bAktiv As SqlBoolean
        Private m_daGueltig_bis As SqlDateTime
        Private m_daMutiert_am As SqlDateTime
        Private m_daErstellt_am As SqlDateTime
        Private m_daGueltig_ab As SqlDateTime
        ''' <summary>
        ''' Key of the record: the only value Delete and SelectOne send, and the only field whose
        ''' property refuses Null.
        ''' </summary>
        Private m_iArtikelnr As SqlInt32
        Private m_iMutierer As SqlInt32
        Private m_sSchlagwort As SqlString
        Private m_sBeschreibung As SqlString
        Private m_sBezeichnung As SqlString
        Private m_sArtikel As SqlString
        Private m_sSuchbegriffe As SqlString
#End Region

#Region " Class Interface "
        ''' <summary>
        ''' Sends all thirteen fields as input-only parameters and reads none of them back, so after
        ''' the call the object holds exactly what was sent. The affected row count is stored, and
        ''' the method returns True.
        ''' </summary>
        Public Overrides Function Insert() As Boolean

            Dim scmCommand As SqlClient.SqlCommand
            scmCommand = New SqlClient.SqlCommand()
            scmCommand.CommandText = "dbo.[pr_KB_Artikel_Insert]"
            scmCommand.CommandType = CommandType.StoredProcedure

            'set the connection
            scmCommand.Connection = m_scoMainConnection
            Try
                ' Constructor arguments in order: name, type, size, direction, nullable flag,
                ' precision, scale, source column, row version, value. Precision 10 is the digit
                ' count of an int, and the source column and row version only matter to a
                ' DataAdapter, not to ExecuteNonQuery.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iArtikelnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iArtikelnr))
                ' For VarChar the size caps how many characters are sent: 255 here, and 4096 for
                ' the article text below.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sSuchbegriffe", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sSuchbegriffe))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_ab", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_ab))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_bis))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sArtikel", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sArtikel))
                ' A SqlBoolean value goes out as a bit, and a Null one goes out as NULL.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv_Reaktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv_Reaktiv))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sSchlagwort", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sSchlagwort))
                ' The procedure sets this output parameter. The current m_iErrorCode is only its
                ' starting value and is overwritten right after execution.
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                ' A locally created connection is opened for this one call and closed again in
                ' Finally. A provider's connection is neither opened nor closed here.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    ' ADO.NET refuses to run a command on a connection with a pending local
                    ' transaction unless the command carries that transaction, so it is attached
                    ' here. Without a pending transaction the command runs on its own.
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If
                ' The row count stays in the base class field for callers to read afterwards. A
                ' count of 0 is not treated as a failure; only the output code decides that.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                ' Output parameter values are available once ExecuteNonQuery has returned.
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                ' SqlInt32.Equals is true only for two equal non-null values or for two nulls. So
                ' a code of 0 passes, while a code of 5 or NULL throws, with a message ending in 5
                ' or Null.
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    'error occured
                    Throw New Exception("Stored Procedure 'pr_KB_Artikel_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                Return True

            Catch ex As Exception
                ' Every exception is wrapped once more here, including the error-code one thrown
                ' just above. Callers therefore find the procedure's message in InnerException.
                Throw New Exception("clsKB_Artikel::Insert::Error occured.", ex)
            Finally
                ' Runs after both Return and Throw. Closing only what was opened here keeps the
                ' provider's connection and transaction usable for later calls.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Same parameter list and flow as Insert, sent to the update procedure. iArtikelnr selects
        ''' the row, and every other field is sent as is, so a field left Null goes out as NULL; the
        ''' procedure decides what that does to the stored column.
        ''' </summary>
        Public Overrides Function Update() As Boolean

            Dim scmCommand As SqlClient.SqlCommand
            scmCommand = New SqlClient.SqlCommand()
            scmCommand.CommandText = "dbo.[pr_KB_Artikel_Update]"
            scmCommand.CommandType = CommandType.StoredProcedure

            'set the connection
            scmCommand.Connection = m_scoMainConnection
            Try
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iArtikelnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iArtikelnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sSuchbegriffe", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sSuchbegriffe))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_ab", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_ab))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daGueltig_bis))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sArtikel", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sArtikel))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv_Reaktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv_Reaktiv))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@sSchlagwort", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sSchlagwort))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If
                ' Zero affected rows, for example an unknown article number, raises nothing here.
                ' Only the output code does.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    'error occured
                    Throw New Exception("Stored Procedure 'pr_KB_Artikel_Update' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                Return True

            Catch ex As Exception
                Throw New Exception("clsKB_Artikel::Update::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Sends only the key and the output parameter. The object's fields are not cleared, so the
        ''' instance still holds the deleted record's values afterwards.
        ''' </summary>
        Public Overrides Function Delete() As Boolean

            Dim scmCommand As SqlClient.SqlCommand
            scmCommand = New SqlClient.SqlCommand()
            scmCommand.CommandText = "dbo.[pr_KB_Artikel_Delete]"
            scmCommand.CommandType = CommandType.StoredProcedure

            'set the connection
            scmCommand.Connection = m_scoMainConnection
            Try
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iArtikelnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iArtikelnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If
                ' A missing row shows up only in m_iRowsAffected or in the procedure's code, never
                ' as an exception of its own.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    'error occured
                    Throw New Exception("Stored Procedure 'pr_KB_Artikel_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                Return True

            Catch ex As Exception
                Throw New Exception("clsKB_Artikel::Delete::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Loads the record whose number is in iArtikelnr, returns the procedure's result table,
        ''' and copies its first row into the fields. With no row the table comes back empty and
        ''' every field keeps its previous value, so callers must check Rows.Count to tell a miss
        ''' from a hit.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable

            Dim scmCommand As SqlClient.SqlCommand
            scmCommand = New SqlClient.SqlCommand()
            scmCommand.CommandText = "dbo.[pr_KB_Artikel_SelectOne]"
            scmCommand.CommandType = CommandType.StoredProcedure

            ' Callers see KB_Artikel as TableName. The adapter adds the columns from the result
            ' set when Fill runs.
            Dim dtReturn As DataTable = New DataTable("KB_Artikel")

            ' The adapter holds this same command object, so the connection, parameters and
            ' transaction set further down still apply when Fill runs.
            Dim sdaSqlDataAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scmCommand)

            'set the connection
            scmCommand.Connection = m_scoMainConnection
            Try
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iArtikelnr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iArtikelnr))
                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If
                ' Fill executes the procedure and reads the whole result. It leaves an already
                ' open connection open, so closing stays with Finally.
                sdaSqlDataAdapter.Fill(dtReturn)
                ' Output parameters are filled only after the result reader is closed, which Fill
                ' does before returning. The code must therefore be read after Fill, not before.
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    'error occured
                    Throw New Exception("Stored Procedure 'pr_KB_Artikel_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                ' Only row 0 is copied. Any further rows stay in the returned table and never
                ' reach the fields.
                If dtReturn.Rows.Count > 0 Then
                    'Typecast necessary
                    m_iArtikelnr = CType(dtReturn.Rows(0)("Artikelnr"), Integer)
                    'Typecast necessary
                    If dtReturn.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
                        ' Each nullable column follows the same pattern: DBNull becomes the type's
                        ' Null instead of being cast. A later Update then sends NULL back for that
                        ' column.
                        m_sBezeichnung = SqlString.Null
                    Else
                        ' The String is converted to SqlString by the widening conversion that
                        ' SqlString defines.
                        m_sBezeichnung = CType(dtReturn.Rows(0)("Bezeichnung"), String)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                        m_sBeschreibung = SqlString.Null
                    Else
                        m_sBeschreibung = CType(dtReturn.Rows(0)("Beschreibung"), String)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Suchbegriffe") Is System.DBNull.Value Then
                        m_sSuchbegriffe = SqlString.Null
                    Else
                        m_sSuchbegriffe = CType(dtReturn.Rows(0)("Suchbegriffe"), String)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Gueltig_ab") Is System.DBNull.Value Then
                        m_daGueltig_ab = SqlDateTime.Null
                    Else
                        ' A DateTime cell becomes SqlDateTime through that type's own conversion.
                        ' The same happens for the other three date columns.
                        m_daGueltig_ab = CType(dtReturn.Rows(0)("Gueltig_ab"), DateTime)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Gueltig_bis") Is System.DBNull.Value Then
                        m_daGueltig_bis = SqlDateTime.Null
                    Else
                        m_daGueltig_bis = CType(dtReturn.Rows(0)("Gueltig_bis"), DateTime)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Artikel") Is System.DBNull.Value Then
                        m_sArtikel = SqlString.Null
                    Else
                        m_sArtikel = CType(dtReturn.Rows(0)("Artikel"), String)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Aktiv") Is System.DBNull.Value Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        ' Bit columns arrive in the DataTable as Boolean and widen to SqlBoolean.
                        m_bAktiv = CType(dtReturn.Rows(0)("Aktiv"), Boolean)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = CType(dtReturn.Rows(0)("Erstellt_am"), DateTime)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = CType(dtReturn.Rows(0)("Mutiert_am"), DateTime)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Mutierer") Is System.DBNull.Value Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        ' Int columns arrive as Integer and widen to SqlInt32.
                        m_iMutierer = CType(dtReturn.Rows(0)("Mutierer"), Integer)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Aktiv_Reaktiv") Is System.DBNull.Value Then
                        m_bAktiv_Reaktiv = SqlBoolean.Null
                    Else
                        m_bAktiv_Reaktiv = CType(dtReturn.Rows(0)("Aktiv_Reaktiv"), Boolean)
                    End If
                    'Typecast necessary
                    If dtReturn.Rows(0)("Schlagwort") Is System.DBNull.Value Then
                        m_sSchlagwort = SqlString.Null
                    Else
                        m_sSchlagwort = CType(dtReturn.Rows(0)("Schlagwort"), String)
                    End If
                End If

                ' The table is returned even when it is empty. The fields change only as a side
                ' effect of a non-empty result.
                Return dtReturn

            Catch ex As Exception
                ' As in the other methods, the code exception from above ends up as the inner
                ' exception of this one.
                Throw New Exception("clsKB_Artikel::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                ' Both the command and the adapter are disposed, since this method created both.
                sdaSqlDataAdapter.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Returns every row the procedure yields and leaves all fields untouched. Only the output
        ''' code is sent, so any filtering or ordering is up to the procedure.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable

            Dim scmCommand As SqlClient.SqlCommand
            scmCommand = New SqlClient.SqlCommand()
            scmCommand.CommandText = "dbo.[pr_KB_Artikel_SelectAll]"
            scmCommand.CommandType = CommandType.StoredProcedure

            Dim dtReturn As DataTable = New DataTable("KB_Artikel")

            Dim sdaSqlDataAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(scmCommand)

            'set the connection
            scmCommand.Connection = m_scoMainConnection
            Try

                scmCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If
                ' All rows are loaded into memory at once before the error code is checked.
                sdaSqlDataAdapter.Fill(dtReturn)
                m_iErrorCode = CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32)
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                    'error occured
                    Throw New Exception("Stored Procedure 'pr_KB_Artikel_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
                ' On a nonzero code the filled table is discarded and only the exception reaches
                ' the caller.
                Return dtReturn

            Catch ex As Exception
                Throw New Exception("clsKB_Artikel::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                sdaSqlDataAdapter.Dispose()
            End Try
        End Function

#End Region

#Region " Class Property Declarations "
        ''' <summary>
        ''' The only guarded setter: Null raises ArgumentOutOfRangeException and keeps the old
        ''' value. The guard applies only to assignments, so an instance whose key was never set
        ''' still sends NULL from Insert.
        ''' </summary>
        Public Property iArtikelnr() As SqlInt32
            Get
                Return m_iArtikelnr
            End Get
            Set(ByVal Value As SqlInt32)
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("iArtikelnr", "iArtikelnr can't be NULL")
                Else
                    ' Converting SqlInt32 to itself changes nothing. The same holds for the casts
                    ' in the setters below.
                    m_iArtikelnr = CType(Value, SqlInt32)
                End If

            End Set
        End Property

        ''' <summary>
        ''' This and the remaining setters accept any value, including Null, and store it without
        ''' checks. Length limits apply only when a command sends the value.
        ''' </summary>
        Public Property sBezeichnung() As SqlString
            Get
                Return m_sBezeichnung
            End Get
            Set(ByVal Value As SqlString)
                m_sBezeichnung = CType(Value, SqlString)
            End Set
        End Property

        Public Property sBeschreibung() As SqlString
            Get
                Return m_sBeschreibung
            End Get
            Set(ByVal Value As SqlString)
                m_sBeschreibung = CType(Value, SqlString)
            End Set
        End Property

        Public Property sSuchbegriffe() As SqlString
            Get
                Return m_sSuchbegriffe
            End Get
            Set(ByVal Value As SqlString)
                m_sSuchbegriffe = CType(Value, SqlString)
            End Set
        End Property

        ''' <summary>
        ''' Nothing checks that daGueltig_ab lies before daGueltig_bis; both are sent exactly as
        ''' assigned.
        ''' </summary>
        Public Property daGueltig_ab() As SqlDateTime
            Get
                Return m_daGueltig_ab
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daGueltig_ab = CType(Value, SqlDateTime)
            End Set
        End Property

        Public Property daGueltig_bis() As SqlDateTime
            Get
                Return m_daGueltig_bis
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daGueltig_bis = CType(Value, SqlDateTime)
            End Set
        End Property

        ''' <summary>
        ''' The property stores text of any length, and Insert and Update send at most 4096
        ''' characters of it.
        ''' </summary>
        Public Property sArtikel() As SqlString
            Get
                Return m_sArtikel
            End Get
            Set(ByVal Value As SqlString)
                m_sArtikel = CType(Value, SqlString)
            End Set
        End Property

        Public Property bAktiv() As SqlBoolean
            Get
                Return m_bAktiv
            End Get
            Set(ByVal Value As SqlBoolean)
                m_bAktiv = CType(Value, SqlBoolean)
            End Set
        End Property

        ''' <summary>
        ''' The class never sets the creation or change stamps or iMutierer itself. Whatever the
        ''' caller assigns, or Null, is what gets sent.
        ''' </summary>
        Public Property daErstellt_am() As SqlDateTime
            Get
                Return m_daErstellt_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daErstellt_am = CType(Value, SqlDateTime)
            End Set
        End Property

        Public Property daMutiert_am() As SqlDateTime
            Get
                Return m_daMutiert_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daMutiert_am = CType(Value, SqlDateTime)
            End Set
        End Property

        Public Property iMutierer() As SqlInt32
            Get
                Return m_iMutierer
            End Get
            Set(ByVal Value As SqlInt32)
                m_iMutierer = CType(Value, SqlInt32)
            End Set
        End Property

        ''' <summary>
        ''' Sent as a bit next to bAktiv and read back from the Aktiv_Reaktiv column by SelectOne.
        ''' </summary>
        Public Property bAktiv_Reaktiv() As SqlBoolean
            Get
                Return m_bAktiv_Reaktiv
            End Get
            Set(ByVal Value As SqlBoolean)
                m_bAktiv_Reaktiv = CType(Value, SqlBoolean)
            End Set
        End Property

        ''' <summary>
        ''' The last column SelectOne reads and the last input parameter before the error code.
        ''' </summary>
        Public Property sSchlagwort() As SqlString
            Get
                Return m_sSchlagwort
            End Get
            Set(ByVal Value As SqlString)
                m_sSchlagwort = CType(Value, SqlString)
            End Set
        End Property

#End Region

    End Class


End Namespace
