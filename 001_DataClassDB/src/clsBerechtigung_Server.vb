' Maps one row of the Berechtigung_Server table onto an object whose SqlTypes fields mirror the
' columns, and moves it to and from the database through five stored procedures. Callers set the
' properties and then call Insert, Update or Delete, call SelectOne to load the fields from the
' row whose key is in iBerechtigung_ServerNr, or call SelectAll to get every row as a table. Each
' method builds a stored procedure command and runs it on the connection kept by the base class.
' It then reads the @iErrorCode output and throws when that is not the LLBLError success value.
' Insert writes the new key back into the instance, so a later Update, Delete or SelectOne on the
' same object targets the row just created.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


''' <summary>
''' Class for table Berechtigung_Server
''' </summary>
Public Class clsBerechtigung_Server
	Inherits clsDBInteractionBase

#Region "Methods"
	'''--------------------------------------------------------------------
	''' <summary>
	''' Inserts the contents of the instance into the database table 
	''' <pr_Berechtigung_Server_Insert>
	''' </summary>
	'''--------------------------------------------------------------------
	''' <returns>
	''' A boolean, which states whether the operation was successful
	''' </returns>
	'''--------------------------------------------------------------------
	''' <remarks>
	''' necessary error handling will be done by calling routine
	''' </remarks>
	'''--------------------------------------------------------------------
	Public Overrides Function Insert() As Boolean

		' The command is created outside Try so the Finally block can always dispose it. The
		' parameters are added inside Try, so a failure while building them is wrapped the same
		' way as a database failure.
		Dim scmCommand As New SqlCommand()
		scmCommand.CommandText = "dbo.[pr_Berechtigung_Server_Insert]"
		scmCommand.CommandType = CommandType.StoredProcedure
		scmCommand.Connection = m_scoMainConnection

		Try
			Dim prmParameter As SqlParameter
			' Parameter names must match the procedure's signature. Each input takes the current
			' field value, and a field holding SqlInt32.Null, SqlString.Null, SqlBoolean.Null or
			' SqlDateTime.Null is sent to the database as NULL.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			' For this output parameter the field value passed in is only a starting value; the
			' procedure supplies the new key, which is read back after execution.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigung_ServerNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigung_ServerNr))
			' The procedure reports its outcome through this output; it is checked after execution
			' rather than relying on the call alone.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' When this object owns the connection, it opens it here and closes it in Finally.
			' Otherwise the provider's connection is used as it is, and if the provider has a
			' transaction open the command must be enlisted in it, because SqlClient refuses to
			' run a command that lacks the pending local transaction of its connection.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count is stored for callers but not checked here, so success is decided by
			' the error code alone.
			m_iRowsAffected = scmCommand.ExecuteNonQuery

			' Writing the generated key back lets Update, Delete and SelectOne on this same
			' instance address the new row. The cast expects the output value to come back as
			' SqlInt32.
			m_iBerechtigung_ServerNr = New SqlInt32(CType(scmCommand.Parameters("@iBerechtigung_ServerNr").Value, SqlInt32))
			m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))

			' Any value other than the success code becomes an exception. Because it is raised
			' inside Try, the Catch below wraps it again, so the caller sees
			' 'clsBerechtigung_Server::Insert::Error occured.' with this ErrorCode message as its
			' InnerException.
			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Berechtigung_Server_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			' This is the only return path; every failure throws instead of returning False.
			Return True

		Catch ex As Exception
			' Every exception, whether from parameter setup, opening the connection, execution or
			' the error code check, leaves with this one outer message and the original as
			' InnerException.
			Throw New Exception("clsBerechtigung_Server::Insert::Error occured.", ex)
		Finally
			' This runs on success and on failure, so a locally owned connection is never left
			' open. A provider's connection stays open for the provider to manage.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmCommand.Dispose()
		End Try

	End Function

	'''--------------------------------------------------------------------
	''' <summary>
	''' Updates a record in the database table with the contents of this 
	''' instance /// 
	''' <pr_Berechtigung_Server_Update>
	''' </summary>
	'''--------------------------------------------------------------------
	''' <returns>
	''' A boolean, which states whether the operation was successful
	''' </returns>
	'''--------------------------------------------------------------------
	''' <remarks>
	''' necessary error handling will be done by calling routine
	''' </remarks>
	'''--------------------------------------------------------------------
	Public Overrides Function Update() As Boolean

		' Same connection and error handling as Insert. The key travels as an input here, so the
		' instance must already hold the key of an existing row.
		Dim scmCommand As New SqlCommand()
		scmCommand.CommandText = "dbo.[pr_Berechtigung_Server_Update]"
		scmCommand.CommandType = CommandType.StoredProcedure
		scmCommand.Connection = m_scoMainConnection

		Try
			Dim prmParameter As SqlParameter
			' The key is the only parameter marked not nullable. It selects the row to change, so
			' it must be set beforehand, either through the property or by an earlier Insert or
			' SelectOne.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigung_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigung_ServerNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' If no row matches the key, the count is zero, yet the method still returns True as
			' long as the procedure reports the success code.
			m_iRowsAffected = scmCommand.ExecuteNonQuery

			' Update has no key output, so only the error code is read back.
			m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Berechtigung_Server_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsBerechtigung_Server::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmCommand.Dispose()
		End Try

	End Function

	'''--------------------------------------------------------------------
	''' <summary>
	''' Deletes a record from the database table /// 
	''' <pr_Berechtigung_Server_Delete>
	''' </summary>
	'''--------------------------------------------------------------------
	''' <returns>
	''' A boolean, which states whether the operation was successful
	''' </returns>
	'''--------------------------------------------------------------------
	''' <remarks>
	''' necessary error handling will be done by calling routine
	''' </remarks>
	'''--------------------------------------------------------------------
	Public Overrides Function Delete() As Boolean

		' Deletes by key only, with the same connection, transaction and error code handling as
		' Insert.
		Dim scmCommand As New SqlCommand()
		scmCommand.CommandText = "dbo.[pr_Berechtigung_Server_Delete]"
		scmCommand.CommandType = CommandType.StoredProcedure
		scmCommand.Connection = m_scoMainConnection

		Try
			Dim prmParameter As SqlParameter
			' Only the key is sent. The other fields are ignored and remain set in the instance
			' after the row is gone.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigung_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigung_ServerNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = scmCommand.ExecuteNonQuery

			m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Berechtigung_Server_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsBerechtigung_Server::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmCommand.Dispose()
		End Try

	End Function

	'''--------------------------------------------------------------------
	''' <summary>
	''' Returns a DataTable with one record, that corresponds to your 
	''' instance's content 
	''' <pr_Berechtigung_Server_SelectOne>
	''' </summary>
	'''--------------------------------------------------------------------
	''' <remarks>
	''' necessary error handling will be done by calling routine
	''' </remarks>
	'''--------------------------------------------------------------------
	Public Overrides Function SelectOne() As DataTable

		' The command is passed to the adapter below, so Fill runs this procedure and copies its
		' result set into the table.
		Dim scmCommand As New SqlCommand()
		scmCommand.CommandText = "dbo.[pr_Berechtigung_Server_SelectOne]"
		scmCommand.CommandType = CommandType.StoredProcedure

		' The table is named after the database table and receives the columns the procedure
		' returns.
		Dim dtaTemp As New DataTable("Berechtigung_Server")
		Dim sdaTemp As New SqlDataAdapter(scmCommand)

		scmCommand.Connection = m_scoMainConnection

		Try
			Dim prmParameter As SqlParameter
			' The key chooses which row the procedure returns; the current value of
			' iBerechtigung_ServerNr must be set before the call.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iBerechtigung_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigung_ServerNr))
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				' As in the other methods, a command on a provider connection with an open
				' transaction must carry that transaction, or SqlClient rejects it.
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill reads the whole result set before the error code is read. This order is
			' required because SqlClient makes output parameter values available only after the
			' result reader is closed.
			sdaTemp.Fill(dtaTemp)

			m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Berechtigung_Server_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			' Only the first row is copied into the fields. With an empty result the fields keep
			' their previous values and an empty table is returned.
			If dtaTemp.Rows.Count > 0 Then
				' The key column is converted directly. Each of the other columns maps DBNull to
				' the matching SqlType Null, so a NULL read here comes back out through the
				' properties as Null and is sent again as NULL by a later Update.
				m_iBerechtigung_ServerNr = New SqlInt32(CType(dtaTemp.Rows(0)("Berechtigung_ServerNr"), Integer))
				If dtaTemp.Rows(0)("BerechtigungNr") Is DBNull.Value Then
					m_iBerechtigungNr = SqlInt32.Null
				Else
					m_iBerechtigungNr = New SqlInt32(CType(dtaTemp.Rows(0)("BerechtigungNr"), Integer))
				End If
				If dtaTemp.Rows(0)("ServerNr") Is DBNull.Value Then
					m_iServerNr = SqlInt32.Null
				Else
					m_iServerNr = New SqlInt32(CType(dtaTemp.Rows(0)("ServerNr"), Integer))
				End If
				If dtaTemp.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = SqlString.Null
				Else
					m_sBeschreibung = New SqlString(CType(dtaTemp.Rows(0)("Beschreibung"), String))
				End If
				If dtaTemp.Rows(0)("Sequenz") Is DBNull.Value Then
					m_iSequenz = SqlInt32.Null
				Else
					m_iSequenz = New SqlInt32(CType(dtaTemp.Rows(0)("Sequenz"), Integer))
				End If
				If dtaTemp.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = SqlBoolean.Null
				Else
					m_bAktiv = New SqlBoolean(CType(dtaTemp.Rows(0)("Aktiv"), Boolean))
				End If
				If dtaTemp.Rows(0)("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = SqlDateTime.Null
				Else
					m_daErstellt_am = New SqlDateTime(CType(dtaTemp.Rows(0)("Erstellt_am"), Date))
				End If
				If dtaTemp.Rows(0)("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlDateTime(CType(dtaTemp.Rows(0)("Mutiert_am"), Date))
				End If
				If dtaTemp.Rows(0)("Mutierer") Is DBNull.Value Then
					m_iMutierer = SqlInt32.Null
				Else
					m_iMutierer = New SqlInt32(CType(dtaTemp.Rows(0)("Mutierer"), Integer))
				End If
				If dtaTemp.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
					m_iBeziehungstypnr = SqlInt32.Null
				Else
					m_iBeziehungstypnr = New SqlInt32(CType(dtaTemp.Rows(0)("Beziehungstypnr"), Integer))
				End If
			End If

			' The same table is returned to the caller, so its data is available both as a
			' DataTable and through the properties.
			Return dtaTemp

		Catch ex As Exception
			Throw New Exception("clsBerechtigung_Server::SelectOne::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmCommand.Dispose()
			' The adapter is disposed along with the command. The returned DataTable is not tied
			' to either and stays usable.
			sdaTemp.Dispose()
		End Try

	End Function

	'''--------------------------------------------------------------------
	''' <summary>
	''' Returns a DataTable filled with the records of the corresponding 
	''' database table 
	''' <pr_Berechtigung_Server_SelectAll>
	''' </summary>
	'''--------------------------------------------------------------------
	''' <remarks>
	''' necessary error handling will be done by calling routine
	''' </remarks>
	'''--------------------------------------------------------------------
	Public Overrides Function SelectAll() As DataTable

		Dim scmCommand As New SqlCommand()
		scmCommand.CommandText = "dbo.[pr_Berechtigung_Server_SelectAll]"
		scmCommand.CommandType = CommandType.StoredProcedure

		Dim dtaTemp As New DataTable("Berechtigung_Server")
		Dim sdaTemp As New SqlDataAdapter(scmCommand)

		scmCommand.Connection = m_scoMainConnection

		Try
			Dim prmParameter As SqlParameter
			' SelectAll takes no filter, so its only parameter is the error code output.
			prmParameter = scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Apart from the error code, no instance field changes here. The rows are available
			' only in the returned table.
			sdaTemp.Fill(dtaTemp)

			m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				' The table has already been filled when this check runs, but a failing code
				' discards it by throwing before the return.
				Throw New Exception("Stored Procedure 'pr_Berechtigung_Server_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return dtaTemp

		Catch ex As Exception
			Throw New Exception("clsBerechtigung_Server::SelectAll::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmCommand.Dispose()
			sdaTemp.Dispose()
		End Try

	End Function

#End Region

#Region "Properties"

	''' <summary>
	''' Column values are held as SqlTypes so that each field can carry a database NULL, which plain
	''' Boolean, Date, Integer or String fields could not.
	''' </summary>
	Private m_bAktiv As SqlBoolean

	Private m_daErstellt_am As SqlDateTime

	Private m_daMutiert_am As SqlDateTime

	Private m_iBeziehungstypnr As SqlInt32

	Private m_iMutierer As SqlInt32

	Private m_iBerechtigungNr As SqlInt32

	''' <summary>
	''' Key of the row. It is set by Insert through its output parameter and by SelectOne from the
	''' result, and it is read by Update, Delete and SelectOne.
	''' </summary>
	Private m_iBerechtigung_ServerNr As SqlInt32

	Private m_iServerNr As SqlInt32

	Private m_iSequenz As SqlInt32

	Private m_sBeschreibung As SqlString

	Public Property iBerechtigung_ServerNr() As SqlInt32
		Get
			Return m_iBerechtigung_ServerNr
		End Get
		Set(ByVal Value As SqlInt32)
			' Only this setter rejects Null, and the key is the parameter that Update, Delete and
			' SelectOne pass as not nullable. Assigning SqlInt32.Null throws an
			' ArgumentOutOfRangeException that names the property.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iBerechtigung_ServerNr", "iBerechtigung_ServerNr can't be NULL")
			End If
			m_iBerechtigung_ServerNr = Value
		End Set
	End Property

	Public Property iBerechtigungNr() As SqlInt32
		Get
			Return m_iBerechtigungNr
		End Get
		Set(ByVal Value As SqlInt32)
			' There is no validation: any value, Null included, is stored and sent as it is on the
			' next Insert or Update.
			m_iBerechtigungNr = Value
		End Set
	End Property

	Public Property iServerNr() As SqlInt32
		Get
			Return m_iServerNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iServerNr = Value
		End Set
	End Property

	Public Property sBeschreibung() As SqlString
		Get
			Return m_sBeschreibung
		End Get
		Set(ByVal Value As SqlString)
			m_sBeschreibung = Value
		End Set
	End Property

	Public Property iSequenz() As SqlInt32
		Get
			Return m_iSequenz
		End Get
		Set(ByVal Value As SqlInt32)
			m_iSequenz = Value
		End Set
	End Property

	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Sent as SqlDbType.DateTime. A non-Null value has already passed the range check of
	''' SqlDateTime, and Null is sent as NULL.
	''' </summary>
	Public Property daErstellt_am() As SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property

	Public Property daMutiert_am() As SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property

	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

	''' <summary>
	''' Like the other non-key setters, this one accepts Null. SelectOne overwrites the value
	''' whenever a row is found.
	''' </summary>
	Public Property iBeziehungstypnr() As SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iBeziehungstypnr = Value
		End Set
	End Property

#End Region

End Class
