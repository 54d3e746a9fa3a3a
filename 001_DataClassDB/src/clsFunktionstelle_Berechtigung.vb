' Maps one row of the table tbFunktionstelle_Berechtigung to private fields and moves it to and
' from SQL Server through five stored procedures. Insert, Update, Delete, SelectOne and SelectAll
' each build a SqlCommand from the current field values and run it on the connection inherited
' from clsDBInteractionBase. Each method reads back the @iErrorCode output parameter and turns any
' value other than LLBLError.AllOk into an exception. Insert writes the new key into
' m_iFunktionstelle_BerechtigungNr, and SelectOne loads the columns into the fields. That key must
' be set, by Insert, SelectOne or the property, before Update, Delete or SelectOne can find the
' row.
Imports System.Data.SqlClient

''' <summary>
''' Objekt für die Tabelle tbFunktionstelle_Berechtigung. 
''' </summary>
''' <remarks>Created 09.10.2006 11:33:57</remarks>
Public Class clsFunktionstelle_Berechtigung : Inherits clsDBInteractionBase

	''' <summary>
	''' Fields use System.Data.SqlTypes rather than plain .NET types, so each column can hold a
	''' database NULL (IsNull) and be passed to a SqlParameter or read back from a DataRow without a
	''' separate flag.
	''' </summary>
	Private m_bAktiv As SqlTypes.SqlBoolean
	Private	m_daErstellt_am As SqlTypes.SqlDateTime
	Private	m_daMutiert_am As SqlTypes.SqlDateTime			
	Private	m_iBeziehungstypnr As SqlTypes.SqlInt32
	Private	m_iMutierer As SqlTypes.SqlInt32
	Private	m_iFunktionstelleNr As SqlTypes.SqlInt32		
	''' <summary>
	''' Primary key of the row: filled by Insert from the output parameter and used as the only
	''' selector by Update, Delete and SelectOne.
	''' </summary>
	Private	m_iFunktionstelle_BerechtigungNr As SqlTypes.SqlInt32
	Private	m_iBerechtigungNr As SqlTypes.SqlInt32		
	Private	m_iSequenz As SqlTypes.SqlInt32		
	Private	m_sBeschreibung As SqlTypes.SqlString	

	''' <summary>
	''' New 
	''' </summary>
	Public Sub New
		MyBase.New 
	End Sub

	''' <summary>
	''' Insert 
	''' </summary>
	Public Overrides Function Insert() As Boolean

		' Insert sends every column field as an input parameter and gets the new key and the error
		' code back as output parameters; the command is disposed in Finally on every path.
		Dim scmInsert As New SqlCommand				
		scmInsert.CommandText = "dbo.[pr_Funktionstelle_Berechtigung_Insert]"
		scmInsert.CommandType = CommandType.StoredProcedure
		scmInsert.Connection = m_scoMainConnection

		Try
		' The SqlParameter arguments are name, type, size, direction, isNullable, precision,
		' scale, source column, row version and value; the value is taken from the field at this
		' moment, so fields must be set before Insert is called.
		scmInsert.Parameters.Add(New SqlParameter("@iFunktionstelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelleNr))
		scmInsert.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
		scmInsert.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
		scmInsert.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int,  4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
		scmInsert.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
		scmInsert.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime,  8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
		scmInsert.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime,  8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
		scmInsert.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
		scmInsert.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
		' The value passed for this Output parameter is not sent; the procedure fills it with the
		' key of the new row.
		scmInsert.Parameters.Add(New SqlParameter("@iFunktionstelle_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_BerechtigungNr))
		' Every procedure of this class reports its status through this output parameter, which is
		' checked after execution.
		scmInsert.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
		
	
			' Connection ownership: a locally created connection is opened here and closed in
			' Finally, while a provider-supplied connection is left as it is and only enlisted in
			' the provider's pending transaction, because SqlClient refuses to run a command
			' without the transaction when its connection has one open.
			If m_bMainConnectionIsCreatedLocal Then			
				m_scoMainConnection.Open
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then scmInsert.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If
			
			' The affected row count is kept in the inherited m_iRowsAffected for callers; Insert
			' itself does not check it.
			m_iRowsAffected = scmInsert.ExecuteNonQuery
			' Copying the new key into the field lets a later Update, Delete or SelectOne on the
			' same object target the row just inserted.
			m_iFunktionstelle_BerechtigungNr = New SqlTypes.SqlInt32(CInt(CType(scmInsert.Parameters("@iFunktionstelle_BerechtigungNr").Value, SqlTypes.SqlInt32)))
			m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(scmInsert.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
		
			' A non-AllOk code is thrown inside the Try, so it is caught below and reaches the
			' caller wrapped, with this message as InnerException.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Funktionstelle_Berechtigung_Insert' reported the ErrorCode: " & m_iErrorCode.toString)
			Else  
				Return True
			End If	
		
		Catch ex As Exception
			' Every failure, whether from SqlClient, a failed cast or the error-code check, leaves
			' as a new exception naming class and method, with the cause kept in InnerException;
			' the method never returns False.
			Throw New Exception("clsFunktionstelle_Berechtigung::Insert::Error occured.", ex)
		Finally
			' Only a connection this object opened is closed; a provider connection stays open so
			' other objects can keep using it and its transaction.
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close
			scmInsert.Dispose
		End Try

	End Function	

	''' <summary>
	''' Update 
	''' </summary>
	Public Overrides Function Update() As Boolean

		' Update passes the key plus every column field, so fields that were never loaded or set
		' are sent with their current default values; call SelectOne or set all properties first.
		Dim scmUpdate As New SqlCommand				
		scmUpdate.CommandText = "dbo.[pr_Funktionstelle_Berechtigung_Update]"
		scmUpdate.CommandType = CommandType.StoredProcedure
		scmUpdate.Connection = m_scoMainConnection

		Try
		' The key is the only parameter declared non-nullable, matching the property setter that
		' rejects Null for it.
		scmUpdate.Parameters.Add(New SqlParameter("@iFunktionstelle_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_BerechtigungNr))
		scmUpdate.Parameters.Add(New SqlParameter("@iFunktionstelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelleNr))
		scmUpdate.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
		scmUpdate.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
		scmUpdate.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
		scmUpdate.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit,  1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
		scmUpdate.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime,  8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
		scmUpdate.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
		scmUpdate.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
		scmUpdate.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
		
		scmUpdate.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then			
				m_scoMainConnection.Open
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then scmUpdate.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' Unlike Insert, only the error code is read back; the fields are not refreshed from
			' the database.
			m_iRowsAffected = scmUpdate.ExecuteNonQuery
			m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(scmUpdate.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Funktionstelle_Berechtigung_Update' reported the ErrorCode: " & m_iErrorCode.toString)
			Else  
				Return True
			End If						
			
		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Berechtigung::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close
			scmUpdate.Dispose
		End Try			
	End Function
			
	''' <summary>
	''' Delete 
	''' </summary>
	Public Overrides Function Delete() As Boolean	


		' Delete needs only the key field; other fields are not sent and keep their values after
		' the row is removed.
		Dim scmDelete As New SqlCommand				
		scmDelete.CommandText = "dbo.[pr_Funktionstelle_Berechtigung_Delete]"
		scmDelete.CommandType = CommandType.StoredProcedure
		scmDelete.Connection = m_scoMainConnection

		Try
		scmDelete.Parameters.Add(New SqlParameter("@iFunktionstelle_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_BerechtigungNr))	
		scmDelete.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then			
				m_scoMainConnection.Open
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then scmDelete.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If
			
			' The row count is stored but not tested here, so a key that matches no row does not
			' raise an error unless the procedure reports one.
			m_iRowsAffected = scmDelete.ExecuteNonQuery
			m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(scmDelete.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
			
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Funktionstelle_Berechtigung_Delete' reported the ErrorCode: " & m_iErrorCode.toString)
			Else  
				Return True
			End If				
			
		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Berechtigung::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close
			scmDelete.Dispose
		End Try	

	End Function	

	''' <summary>
	''' SelectOne 
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
				
		' The data adapter wraps the command, so Fill runs the procedure and the adapter is
		' disposed together with the command in Finally.
		Dim scmSelectOne As New SqlCommand
		Dim sdaSelectOne As New SqlDataAdapter(scmSelectOne)
		Dim dtbTemp As New DataTable("Funktionstelle_Berechtigung")
		Dim drwTemp As DataRow
		
		scmSelectOne.CommandText = "dbo.[pr_Funktionstelle_Berechtigung_SelectOne]"
		scmSelectOne.CommandType = CommandType.StoredProcedure
		scmSelectOne.Connection = m_scoMainConnection
		
		Try
			scmSelectOne.Parameters.Add(New SqlParameter("@iFunktionstelle_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input,False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_BerechtigungNr))
			scmSelectOne.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then			
				m_scoMainConnection.Open
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then scmSelectOne.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' Fill reads the whole result set and closes its reader, which is needed before the
			' output parameter @iErrorCode holds its value.
			sdaSelectOne.Fill(dtbTemp)
			
			m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(scmSelectOne.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
			
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Funktionstelle_Berechtigung_SelectOne' reported the ErrorCode: " & m_iErrorCode.toString)
			Else  
				' An empty result leaves every field unchanged and returns an empty table, so
				' callers must check Rows.Count to tell whether the key was found; only the first
				' row is used.
				If dtbTemp.Rows.Count > 0
					drwTemp = dtbTemp.Rows(0)
							
					m_iFunktionstelle_BerechtigungNr = New SqlTypes.SqlInt32(CInt(drwTemp("Funktionstelle_BerechtigungNr")))
			
					' Each nullable column maps DBNull to the matching SqlTypes Null; for example
					' a NULL in FunktionstelleNr gives m_iFunktionstelleNr.IsNull = True instead
					' of a cast failure from CInt.
					If drwTemp("FunktionstelleNr") Is DBNull.Value Then
						m_iFunktionstelleNr = SqlTypes.SqlInt32.Null
					Else
						m_iFunktionstelleNr = New SqlTypes.SqlInt32(CInt(drwTemp("FunktionstelleNr")))
					End If

					If drwTemp("BerechtigungNr") Is DBNull.Value Then
						m_iBerechtigungNr = SqlTypes.SqlInt32.Null
					Else
						m_iBerechtigungNr = New SqlTypes.SqlInt32(CInt(drwTemp("BerechtigungNr")))
					End If

					If drwTemp("Beschreibung") Is DBNull.Value Then
						m_sBeschreibung = SqlTypes.SqlString.Null
					Else
						m_sBeschreibung = New SqlTypes.SqlString(CStr(drwTemp("Beschreibung")))
					End If

					If drwTemp("Sequenz") Is DBNull.Value Then
						m_iSequenz = SqlTypes.SqlInt32.Null
					Else
						m_iSequenz = New SqlTypes.SqlInt32(CInt(drwTemp("Sequenz")))
					End If

					' The bit column is converted with CBool, so a stored 1 gives SqlBoolean True
					' and 0 gives False.
					If drwTemp("Aktiv") Is DBNull.Value Then
						m_bAktiv = SqlTypes.SqlBoolean.Null
					Else
						m_bAktiv = New SqlTypes.SqlBoolean(CBool(drwTemp("Aktiv")))
					End If

					' Both date columns go through CDate into SqlDateTime, so a NULL becomes
					' SqlDateTime.Null rather than a default date.
					If drwTemp("Erstellt_am") Is DBNull.Value Then
						m_daErstellt_am = SqlTypes.SqlDateTime.Null
					Else
						m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(drwTemp("Erstellt_am")))
					End If

					If drwTemp("Mutiert_am") Is DBNull.Value Then
						m_daMutiert_am = SqlTypes.SqlDateTime.Null
					Else
						m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(drwTemp("Mutiert_am")))
					End If

					If drwTemp("Mutierer") Is DBNull.Value Then
						m_iMutierer = SqlTypes.SqlInt32.Null
					Else
						m_iMutierer = New SqlTypes.SqlInt32(CInt(drwTemp("Mutierer")))
					End If

					If drwTemp("Beziehungstypnr") Is DBNull.Value Then
						m_iBeziehungstypnr = SqlTypes.SqlInt32.Null
					Else
						m_iBeziehungstypnr = New SqlTypes.SqlInt32(CInt(drwTemp("Beziehungstypnr")))
					End If

				End If	
				' The table is returned as well as loaded into the fields, so callers can use
				' either form.
				Return dtbTemp
			End If
	
		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Berechtigung::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close
			scmSelectOne.Dispose
			sdaSelectOne.Dispose
		End Try

	End Function
	
	''' <summary>
	''' SelectAll 
	''' </summary>
	Public Overrides Function SelectAll() As DataTable

		' SelectAll only returns a table and never touches the fields, so it can be called on any
		' instance without changing its state.
		Dim scmSelectAll As New SqlCommand
		Dim sdaSelectAll As New SqlDataAdapter(scmSelectAll)
		Dim dtbTemp As New DataTable("Funktionstelle_Berechtigung")
		
		scmSelectAll.CommandText = "dbo.[pr_Funktionstelle_Berechtigung_SelectAll]"
		scmSelectAll.CommandType = CommandType.StoredProcedure
		scmSelectAll.Connection = m_scoMainConnection
		
		Try
			scmSelectAll.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then			
				m_scoMainConnection.Open
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then scmSelectAll.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' With no matching rows Fill leaves dtbTemp with its columns but zero rows, and the
			' empty table is returned without error.
			sdaSelectAll.Fill(dtbTemp)
			
			m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(scmSelectAll.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
			
			' The same AllOk check as in the other methods is done after Fill, so a reported error
			' discards the filled table.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Funktionstelle_Berechtigung_SelectAll' reported the ErrorCode: " & m_iErrorCode.toString)
			End If
			Return dtbTemp
	
		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Berechtigung::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close
			scmSelectAll.Dispose
			sdaSelectAll.Dispose
		End Try

	End Function


	''' <summary>
	''' The key is the only property whose setter validates: a Null value raises
	''' ArgumentOutOfRangeException and leaves the old key in place, keeping Update, Delete and
	''' SelectOne from running with a Null selector.
	''' </summary>
	Public Property [iFunktionstelle_BerechtigungNr]() As SqlTypes.SqlInt32
		Get
			Return m_iFunktionstelle_BerechtigungNr
		End Get 
		Set(ByVal Value As SqlTypes.SqlInt32)	
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iFunktionstelle_BerechtigungNr", "iFunktionstelle_BerechtigungNr can't be NULL")		
			Else				
				m_iFunktionstelle_BerechtigungNr = Value
			End If
		End Set
	End Property

	''' <summary>
	''' This setter and the following ones store any value, Null included, which Insert and Update
	''' then pass to the procedures as they are.
	''' </summary>
	Public Property [iFunktionstelleNr]() As SqlTypes.SqlInt32
		Get
			Return m_iFunktionstelleNr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)	
			m_iFunktionstelleNr = Value
		End Set
	End Property

	Public Property [iBerechtigungNr]() As SqlTypes.SqlInt32
		Get
			Return m_iBerechtigungNr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)	
			m_iBerechtigungNr = Value
		End Set
	End Property
	
	''' <summary>
	''' The parameter for this field is declared VarChar with size 255 in Insert and Update.
	''' </summary>
	Public Property [sBeschreibung]() As SqlTypes.SqlString
		Get
			Return m_sBeschreibung
		End Get 
		Set(ByVal Value As SqlTypes.SqlString)	
			m_sBeschreibung = Value
		End Set
	End Property
	
	''' <summary>
	''' Stored as given; no ordering or range rule is applied here.
	''' </summary>
	Public Property [iSequenz]() As SqlTypes.SqlInt32
		Get
			Return m_iSequenz
		End Get 
		Set(ByVal Value As SqlTypes.SqlInt32)	
			m_iSequenz = Value
		End Set
	End Property

	Public Property [bAktiv]() As SqlTypes.SqlBoolean
		Get
			Return m_bAktiv
		End Get 
		Set(ByVal Value As SqlTypes.SqlBoolean)	
			m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Insert and Update send this value as given; nothing in this class sets it automatically.
	''' </summary>
	Public Property [daErstellt_am]() As SqlTypes.SqlDateTime
		Get
			Return m_daErstellt_am
		End Get 
		Set(ByVal Value As SqlTypes.SqlDateTime)	
			m_daErstellt_am = Value
		End Set
	End Property

	''' <summary>
	''' Like daErstellt_am, this is only changed by the caller or by SelectOne.
	''' </summary>
	Public Property [daMutiert_am]() As SqlTypes.SqlDateTime
		Get
			Return m_daMutiert_am
		End Get 
		Set(ByVal Value As SqlTypes.SqlDateTime)	
			m_daMutiert_am = Value
		End Set
	End Property
	
	Public Property [iMutierer]() As SqlTypes.SqlInt32
		Get
			Return m_iMutierer
		End Get 
		Set(ByVal Value As SqlTypes.SqlInt32)	
			m_iMutierer = Value
		End Set
	End Property

	Public Property [iBeziehungstypnr]() As SqlTypes.SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)	
			m_iBeziehungstypnr = Value
		End Set
	End Property


End Class
