' Maps one row of the table Verwaltung_Durch_Plattform to an object whose fields hold column
' values as SqlTypes, and moves those values to and from the database through five stored
' procedures under dbo. Callers set fields through the properties, then call Insert, Update or
' Delete, which send the fields as parameters, or SelectOne, which loads the first returned row
' back into the fields; SelectAll returns rows without touching the column fields. All five
' database methods share the inherited connection, connection provider, rows-affected counter and
' error code. Each of them either returns normally or throws an Exception wrapping the real
' failure, so none ever returns False.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' DB representation of table 'Verwaltung_Durch_Plattform' 
''' </summary>
Public Class clsVerwaltung_Durch_Plattform
	Inherits clsDBInteractionBase

	''' <summary>
	''' A default SqlTypes structure reports IsNull, so every column field starts as Null and is
	''' passed to the procedures as NULL until a property, Insert or SelectOne assigns it.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iBeziehungstypnr As SqlInt32
	Private m_iMutierer As SqlInt32
	Private m_iVerwaltung_DurchNr As SqlInt32
	''' <summary>
	''' Key of the row: Insert fills it from the procedure's output parameter, while Update, Delete
	''' and SelectOne send it to pick the row, so it has to be assigned before those three calls.
	''' </summary>
	Private m_iVerwaltung_Durch_PlattformNr As SqlInt32
	Private m_iPlattformNr As SqlInt32
	Private m_iSequenz As SqlInt32 'Reihenfolge der Anzeige
	Private m_sBeschreibung As SqlString

	''' <summary>
	''' Constructor
	''' </summary>
	Public Sub New()
		'Just call parent classes constructor
		MyBase.New()
	End Sub


       ''' <summary>
       ''' Genereated insert method for table 'Verwaltung_Durch_Plattform' --- do not modify
       ''' </summary>
       Public Overrides Function Insert() As Boolean
           ' The command is created before Try so the Finally block can dispose it even when
           ' adding parameters or opening the connection fails.
           Dim stcmd As New SqlCommand()

           stcmd.CommandText = "dbo.[pr_Verwaltung_Durch_Plattform_Insert]"
           stcmd.CommandType = CommandType.StoredProcedure
           stcmd.Connection = Me.m_scoMainConnection
           Try
               ' The SqlParameter arguments are name, type, size, direction, nullable flag,
               ' precision, scale, source column, row version and value; the source column and row
               ' version only matter when a data adapter maps parameters to DataRow columns, and a
               ' Null field is sent as NULL.
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
               stcmd.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iPlattformNr))
               stcmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_sBeschreibung))
               stcmd.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iSequenz))
               stcmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_bAktiv))
               stcmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_daErstellt_am))
               stcmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_daMutiert_am))
               stcmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iMutierer))
               stcmd.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iBeziehungstypnr))
               ' Output parameter: the field's current value is passed in, but the value the
               ' procedure sets is what gets read back into the key after execution.
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_Durch_PlattformNr))
               ' Each procedure here reports its outcome through @iErrorCode, which is checked
               ' against LLBLError.AllOk after the call in addition to any SqlException the call
               ' itself raises.
               stcmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

               ' When this object created its own connection it opens it here and closes it in
               ' Finally; otherwise the connection comes from the provider, is neither opened nor
               ' closed here, and is assumed to be usable already.
               If Me.m_bMainConnectionIsCreatedLocal Then
                   Me.m_scoMainConnection.Open()
               Else
                   ' SqlClient refuses to run a command on a connection with an open local
                   ' transaction unless the command is given that transaction, so this assignment
                   ' is required whenever the provider has one pending, and it makes the insert
                   ' commit or roll back with the rest of that transaction.
                   If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                       stcmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                   End If
               End If
               ' The affected-row count is kept in m_iRowsAffected for callers; the return value
               ' does not depend on it, only on the error code.
               Me.m_iRowsAffected = stcmd.ExecuteNonQuery()
               ' Output values are available only after ExecuteNonQuery; storing the new key lets
               ' a following Update, Delete or SelectOne on the same object address the inserted
               ' row.
               Me.m_iVerwaltung_Durch_PlattformNr = New SqlInt32(CInt(CType(stcmd.Parameters("@iVerwaltung_Durch_PlattformNr").Value, SqlInt32)))
               Me.m_iErrorCode = New SqlInt32(CInt(CType(stcmd.Parameters("@iErrorCode").Value, SqlInt32)))
               ' A code other than AllOk becomes an exception carrying the code, which the Catch
               ' below wraps again, so callers find this message in InnerException.
               If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                   Throw New System.Exception("Stored Procedure 'pr_Verwaltung_Durch_Plattform_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
               End If
               Return True
           Catch ex As System.Exception
               ' Every failure, whether from the connection, the procedure or the error-code
               ' check, is rethrown with the class and method name and the original as
               ' InnerException.
               Throw New System.Exception("clsVerwaltung_Durch_Plattform::Insert::Error occured.", ex)
           Finally
               ' The close runs on success and failure alike but only for a locally created
               ' connection, so a provider's shared connection stays open for its transaction.
               If Me.m_bMainConnectionIsCreatedLocal Then Me.m_scoMainConnection.Close()
               stcmd.Dispose()
           End Try
       End Function

       ''' <summary>
       ''' Genereated update method for table 'Verwaltung_Durch_Plattform' --- do not modify
       ''' </summary>
       Public Overrides Function Update() As Boolean
           ' Update passes the key as input together with the same nine column values Insert
           ' sends; the key field itself is not changed by this method.
           Dim stcmd As New SqlCommand()

           stcmd.CommandText = "dbo.[pr_Verwaltung_Durch_Plattform_Update]"
           stcmd.CommandType = CommandType.StoredProcedure
           stcmd.Connection = Me.m_scoMainConnection
           Try
               ' The key is declared non-nullable here, and its property setter rejects Null, but
               ' a key that was never assigned still holds its default Null value.
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_Durch_PlattformNr))
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
               stcmd.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iPlattformNr))
               stcmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_sBeschreibung))
               stcmd.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iSequenz))
               stcmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_bAktiv))
               stcmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_daErstellt_am))
               stcmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, m_daMutiert_am))
               stcmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iMutierer))
               stcmd.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iBeziehungstypnr))
               stcmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

               If Me.m_bMainConnectionIsCreatedLocal Then
                   Me.m_scoMainConnection.Open()
               Else
                   If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                       stcmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                   End If
               End If
               ' As in Insert, the row count is recorded but not tested, so the result is True
               ' whenever the procedure reports AllOk, even if no row matched the key.
               Me.m_iRowsAffected = stcmd.ExecuteNonQuery()
               Me.m_iErrorCode = New SqlInt32(CInt(CType(stcmd.Parameters("@iErrorCode").Value, SqlInt32)))
               If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                   Throw New System.Exception("Stored Procedure 'pr_Verwaltung_Durch_Plattform_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
               End If
               Return True
           Catch ex As System.Exception
               Throw New System.Exception("clsVerwaltung_Durch_Plattform::Update::Error occured.", ex)
           Finally
               If Me.m_bMainConnectionIsCreatedLocal Then Me.m_scoMainConnection.Close()
               stcmd.Dispose()
           End Try
       End Function

       ''' <summary>
       ''' Genereated delete method for table 'Verwaltung_Durch_Plattform' --- do not modify
       ''' </summary>
       Public Overrides Function Delete() As Boolean
           ' Delete sends only the key; all fields keep their values afterwards, so the object
           ' still describes the removed row.
           Dim stcmd As New SqlCommand()

           stcmd.CommandText = "dbo.[pr_Verwaltung_Durch_Plattform_Delete]"
           stcmd.CommandType = CommandType.StoredProcedure
           stcmd.Connection = Me.m_scoMainConnection
           Try
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_Durch_PlattformNr))
               stcmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

               If Me.m_bMainConnectionIsCreatedLocal Then
                   Me.m_scoMainConnection.Open()
               Else
                   If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                       stcmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                   End If
               End If
               ' Delete follows the same connection, transaction and error-code path as Insert and
               ' Update.
               Me.m_iRowsAffected = stcmd.ExecuteNonQuery()
               Me.m_iErrorCode = New SqlInt32(CInt(CType(stcmd.Parameters("@iErrorCode").Value, SqlInt32)))
               If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                   Throw New System.Exception("Stored Procedure 'pr_Verwaltung_Durch_Plattform_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
               End If
               Return True
           Catch ex As System.Exception
               Throw New System.Exception("clsVerwaltung_Durch_Plattform::Delete::Error occured.", ex)
           Finally
               If Me.m_bMainConnectionIsCreatedLocal Then Me.m_scoMainConnection.Close()
               stcmd.Dispose()
           End Try
       End Function

       ''' <summary>
       ''' Genereated select one method for table 'Verwaltung_Durch_Plattform' --- do not modify
       ''' </summary>
       Public Overrides Function SelectOne() As DataTable
           ' SelectOne runs through a SqlDataAdapter instead of ExecuteNonQuery because it needs
           ' the result rows as a DataTable.
           Dim stcmd As New SqlCommand()
           stcmd.CommandText = "dbo.[pr_Verwaltung_Durch_Plattform_SelectOne]"
           stcmd.CommandType = CommandType.StoredProcedure
           Dim tblData As DataTable = New DataTable("Verwaltung_Durch_Plattform")
           ' The adapter keeps a reference to stcmd, so the connection and parameters set after
           ' this line are still what Fill uses.
           Dim stadp As SqlDataAdapter = New SqlDataAdapter(stcmd)

           stcmd.Connection = Me.m_scoMainConnection
           Try
               stcmd.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, m_iVerwaltung_Durch_PlattformNr))
               stcmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

               If Me.m_bMainConnectionIsCreatedLocal Then
                   Me.m_scoMainConnection.Open()
               Else
                   If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                       stcmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                   End If
               End If
               ' Fill reads the whole result before returning; output parameters are only filled
               ' once the results are consumed, which is why @iErrorCode is read after this line
               ' and not before.
               stadp.Fill(tblData)
               Me.m_iErrorCode = New SqlInt32(CInt(CType(stcmd.Parameters("@iErrorCode").Value, SqlInt32)))
               If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                   Throw New System.Exception("Stored Procedure 'pr_Verwaltung_Durch_Plattform_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
               End If
               ' When no row comes back, the fields keep their previous values and an empty table
               ' is returned, so the row count of the returned table, not the fields, tells
               ' whether the key was found.
               If tblData.Rows.Count > 0 Then
                   'Return values of first row
                   m_iVerwaltung_Durch_PlattformNr = New SqlInt32(CInt(tblData.Rows(0)("Verwaltung_Durch_PlattformNr")))

                   ' Each remaining column is tested for DBNull before conversion, because CInt,
                   ' CStr, CBool and CDate cannot convert DBNull; for example a NULL Beschreibung
                   ' sets m_sBeschreibung to SqlString.Null, and a later Update sends NULL again.
                   ' The key column above is converted without this test.
                   If tblData.Rows(0)("Verwaltung_DurchNr") Is System.DBNull.Value Then
                       m_iVerwaltung_DurchNr = SqlInt32.Null
                   Else
                       m_iVerwaltung_DurchNr = New SqlInt32(CInt(tblData.Rows(0)("Verwaltung_DurchNr")))
                   End If

                   If tblData.Rows(0)("PlattformNr") Is System.DBNull.Value Then
                       m_iPlattformNr = SqlInt32.Null
                   Else
                       m_iPlattformNr = New SqlInt32(CInt(tblData.Rows(0)("PlattformNr")))
                   End If

                   If tblData.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                       m_sBeschreibung = SqlString.Null
                   Else
                       m_sBeschreibung = New SqlString(CStr(tblData.Rows(0)("Beschreibung")))
                   End If

                   If tblData.Rows(0)("Sequenz") Is System.DBNull.Value Then
                       m_iSequenz = SqlInt32.Null
                   Else
                       m_iSequenz = New SqlInt32(CInt(tblData.Rows(0)("Sequenz")))
                   End If

                   If tblData.Rows(0)("Aktiv") Is System.DBNull.Value Then
                       m_bAktiv = SqlBoolean.Null
                   Else
                       m_bAktiv = New SqlBoolean(CBool(tblData.Rows(0)("Aktiv")))
                   End If

                   If tblData.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                       m_daErstellt_am = SqlDateTime.Null
                   Else
                       m_daErstellt_am = New SqlDateTime(CDate(tblData.Rows(0)("Erstellt_am")))
                   End If

                   If tblData.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                       m_daMutiert_am = SqlDateTime.Null
                   Else
                       m_daMutiert_am = New SqlDateTime(CDate(tblData.Rows(0)("Mutiert_am")))
                   End If

                   If tblData.Rows(0)("Mutierer") Is System.DBNull.Value Then
                       m_iMutierer = SqlInt32.Null
                   Else
                       m_iMutierer = New SqlInt32(CInt(tblData.Rows(0)("Mutierer")))
                   End If

                   If tblData.Rows(0)("Beziehungstypnr") Is System.DBNull.Value Then
                       m_iBeziehungstypnr = SqlInt32.Null
                   Else
                       m_iBeziehungstypnr = New SqlInt32(CInt(tblData.Rows(0)("Beziehungstypnr")))
                   End If

               End If
               ' Only row 0 is copied into the fields; any further rows exist only in the returned
               ' table.
               Return tblData
           Catch ex As System.Exception
               Throw New System.Exception("clsVerwaltung_Durch_Plattform::SelectOne::Error occured.", ex)
           Finally
               If Me.m_bMainConnectionIsCreatedLocal Then Me.m_scoMainConnection.Close()
               stcmd.Dispose()
               ' The adapter is disposed separately from the command it wraps, after the
               ' connection has been closed where this object owns it.
               stadp.Dispose()
           End Try
       End Function

       ''' <summary>
       ''' Genereated select all method for table 'Verwaltung_Durch_Plattform' --- do not modify
       ''' </summary>
       Public Overrides Function SelectAll() As DataTable
           ' SelectAll takes no key and leaves every column field unchanged; only m_iErrorCode,
           ' m_iRowsAffected is not touched, and the returned table reflects the call.
           Dim stcmd As New SqlCommand()
           stcmd.CommandText = "dbo.[pr_Verwaltung_Durch_Plattform_SelectAll]"
           stcmd.CommandType = CommandType.StoredProcedure
           Dim tblData As DataTable = New DataTable("Verwaltung_Durch_Plattform")
           Dim stadp As SqlDataAdapter = New SqlDataAdapter(stcmd)

           stcmd.Connection = Me.m_scoMainConnection
           Try
               stcmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

               If Me.m_bMainConnectionIsCreatedLocal Then
                   Me.m_scoMainConnection.Open()
               Else
                   If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                       stcmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                   End If
               End If
               ' The same transaction rule as above applies here, since Fill executes stcmd on the
               ' provider's connection when it is not local.
               stadp.Fill(tblData)
               Me.m_iErrorCode = New SqlInt32(CInt(CType(stcmd.Parameters("@iErrorCode").Value, SqlInt32)))
               If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                   Throw New System.Exception("Stored Procedure 'pr_Verwaltung_Durch_Plattform_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
               End If
               ' The table holds every row the procedure returns, possibly none; each call builds
               ' a new table, so earlier results are not reused.
               Return tblData
           Catch ex As System.Exception
               Throw New System.Exception("clsVerwaltung_Durch_Plattform::SelectAll::Error occured.", ex)
           Finally
               If Me.m_bMainConnectionIsCreatedLocal Then Me.m_scoMainConnection.Close()
               stcmd.Dispose()
               stadp.Dispose()
           End Try
       End Function

	''' <summary>
	''' Property for database column Verwaltung_Durch_PlattformNr  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iVerwaltung_Durch_PlattformNr() As SqlInt32
		Get
			' Returns Null until a key is assigned, Insert supplies one, or SelectOne loads a row.
			Return Me.m_iVerwaltung_Durch_PlattformNr
		End Get
		Set(ByVal Value As SqlInt32)
			' This is the only setter that rejects Null, matching the non-nullable key parameter;
			' on rejection the ArgumentOutOfRangeException leaves the previous key in place.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iVerwaltung_Durch_PlattformNr", "iVerwaltung_Durch_PlattformNr can't be NULL")
			Else
				Me.m_iVerwaltung_Durch_PlattformNr = Value
			End If
		End Set
	End Property

	''' <summary>
	''' Property for database column Verwaltung_DurchNr  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iVerwaltung_DurchNr() As SqlInt32
		Get
			Return Me.m_iVerwaltung_DurchNr
		End Get
		Set(ByVal Value As SqlInt32)
			' The column setters accept any value including Null and perform no range or length
			' checks; any such rule is enforced only by the database when Insert or Update runs.
			Me.m_iVerwaltung_DurchNr = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column PlattformNr  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iPlattformNr() As SqlInt32
		Get
			Return Me.m_iPlattformNr
		End Get
		Set(ByVal Value As SqlInt32)
			Me.m_iPlattformNr = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Beschreibung  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property sBeschreibung() As SqlString
		Get
			Return Me.m_sBeschreibung
		End Get
		Set(ByVal Value As SqlString)
			Me.m_sBeschreibung = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Sequenz  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iSequenz() As SqlInt32
		Get
			Return Me.m_iSequenz
		End Get
		Set(ByVal Value As SqlInt32)
			' The display order value is stored as given; duplicates or gaps are not detected
			' here.
			Me.m_iSequenz = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Aktiv  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property bAktiv() As SqlBoolean
		Get
			Return Me.m_bAktiv
		End Get
		Set(ByVal Value As SqlBoolean)
			' SqlBoolean holds three states, so Aktiv can be True, False or Null, and Null is sent
			' as NULL rather than as False.
			Me.m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Erstellt_am  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property daErstellt_am() As SqlDateTime
		Get
			Return Me.m_daErstellt_am
		End Get
		Set(ByVal Value As SqlDateTime)
			' SqlDateTime has a narrower range than DateTime, so an out-of-range date fails when
			' the SqlDateTime value is built, before this setter is reached.
			Me.m_daErstellt_am = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Mutiert_am  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property daMutiert_am() As SqlDateTime
		Get
			Return Me.m_daMutiert_am
		End Get
		Set(ByVal Value As SqlDateTime)
			Me.m_daMutiert_am = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Mutierer  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iMutierer() As SqlInt32
		Get
			Return Me.m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			' Mutierer, like Mutiert_am, is not set by any method here; callers must assign it
			' before Insert or Update if the row should record it.
			Me.m_iMutierer = Value
		End Set
	End Property

	''' <summary>
	''' Property for database column Beziehungstypnr  of table 'Verwaltung_Durch_Plattform' 
	''' </summary>
	Public Property iBeziehungstypnr() As SqlInt32
		Get
			Return Me.m_iBeziehungstypnr
		End Get
		Set(ByVal Value As SqlInt32)
			' Beziehungstypnr is sent as the last column input in both Insert and Update and is
			' loaded by SelectOne like the other nullable numbers.
			Me.m_iBeziehungstypnr = Value
		End Set
	End Property

End Class
