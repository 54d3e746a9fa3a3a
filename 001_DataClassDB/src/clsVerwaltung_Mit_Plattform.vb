' Maps one row of the Verwaltung_Mit_Plattform table onto private Sql-typed fields and moves it to
' and from the database only through stored procedures named after the table. Callers set fields
' through the properties before Insert or Update. Insert writes the new key back into the key
' field, and SelectOne fills the fields from the first returned row. Every database method follows
' the same pattern: it binds the fields as parameters, opens a locally owned connection or joins
' the provider's pending transaction, executes, checks the @iErrorCode output, and releases the
' command in Finally. Update, Delete and SelectOne identify the row only by
' iVerwaltung_Mit_PlattformNr, so that key must be set first.
Option Strict On
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Connection fields, the row count and the error code come from clsDBInteractionBase. Every method
''' here therefore stores its outcome in shared instance state rather than only returning it.
''' </summary>
Public Class clsVerwaltung_Mit_Plattform
	Inherits clsDBInteractionBase
	
	' Members of table "Verwaltung_Mit_Plattform"
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iBeziehungstypnr As SqlInt32
	Private m_iMutierer As SqlInt32
	Private m_iVerwaltung_MitNr As SqlInt32
	''' <summary>
	''' This is the primary key. Insert fills it from the procedure's output, and Update, Delete and
	''' SelectOne send it as their only row selector.
	''' </summary>
	Private m_iVerwaltung_Mit_PlattformNr As SqlInt32
	Private m_iPlattformNr As SqlInt32
	Private m_iSequenz As SqlInt32
	Private m_sBeschreibung As SqlString


	''' <summary>
	''' No field is given a value here, so until a property is set each field holds its Sql type's
	''' default.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub


	''' <summary>
	''' Sends every non-key field to the insert procedure and reads the generated key back into the
	''' key field. It returns True only when the procedure reports LLBLError.AllOk.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Plattform_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection
					
		Try
			' Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
			' Each input parameter takes its value straight from the matching field, so a Null
			' field is sent to the procedure as a database NULL.
			cmdToExecute.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
			' Size 255 limits the value ADO.NET sends, so a longer description is cut to 255
			' characters rather than rejected.
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			' This is declared as Output, so the procedure supplies the key and the field's
			' current value is not used as input.
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_PlattformNr))
			' Every procedure in this class reports its status through this output, which is read
			' only after execution finishes.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened and closed around this single call. A
			' provider-supplied connection is not opened here, so the provider must have opened it
			' already.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				' The command is enlisted only when the provider has a transaction pending.
				' Otherwise it runs on the shared connection outside any transaction.
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' This executes the command and returns the number of affected rows
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery

			' Retrieve output parameters
			m_iVerwaltung_Mit_PlattformNr = CType(CType(cmdToExecute.Parameters("@iVerwaltung_Mit_PlattformNr").Value, SqlInt32), Int32)
			' The output values are unwrapped to Int32 before being stored back into the SqlInt32
			' fields.
			m_iErrorCode = CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Int32)

			' A status other than AllOk is thrown inside the Try. The Catch below therefore wraps
			' it, and the procedure's message ends up as the InnerException.
			If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Plattform_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			Else
				Return True
			End If

		Catch ex As Exception
			' Any failure, whether a SQL exception, a conversion error or a reported error code,
			' is rethrown as one generic exception that names the class and method.
			Throw New Exception("clsVerwaltung_Mit_Plattform::Insert::Error occured.", ex)
		Finally
			' Only a locally owned connection is closed. A provider's connection stays open so
			' that further calls can share its transaction.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function


	''' <summary>
	''' Writes every field over the row whose key matches iVerwaltung_Mit_PlattformNr, including
	''' Null fields, which become database NULLs. m_iRowsAffected records how many rows the
	''' procedure changed.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Plattform_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection
					
		Try
			' Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_PlattformNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			' Update declares no key output, so the key field is left unchanged by this call.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' This executes the command and returns the number of affected rows
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery

			' Retrieve output parameters
			m_iErrorCode = CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Int32)

			' The call counts as successful only when the error code is AllOk. A zero row count
			' alone is not treated as a failure.
			If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Plattform_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			Else
				Return True
			End If

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_Mit_Plattform::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function


	''' <summary>
	''' Deletes the row identified by the key field. The other fields stay as they were in this
	''' object.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Plattform_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection
					
		Try
			' Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_PlattformNr))
			' Success is judged by this error code alone, and m_iRowsAffected tells whether a row
			' was actually removed.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' This executes the command and returns the number of affected rows
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery

			' Retrieve output parameters
			m_iErrorCode = CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Int32)

			If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Plattform_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			Else
				Return True
			End If

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_Mit_Plattform::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function


	''' <summary>
	''' Loads the row with the current key into a DataTable and copies its first row into the
	''' fields. If no row matches, the fields keep their previous values and an empty table is
	''' returned.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Plattform_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		' Naming the table after the database table gives the result a name that callers see.
		Dim result As DataTable = New DataTable("Verwaltung_Mit_Plattform")
		Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		' The connection is attached after the adapter is built. This works because the adapter
		' holds the same command object.
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_PlattformNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' This executes the command and returns the number of affected rows
			adapter.Fill(result)

			' Retrieve output parameters
			m_iErrorCode = CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Int32)

			If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Plattform_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			Else
				' Only row 0 is copied into the fields. Any further rows stay only in the returned
				' table.
				If result.Rows.Count > 0 Then

					' The key column is cast without a DBNull check, unlike every other column
					' below.
					m_iVerwaltung_Mit_PlattformNr = CType(result.Rows(0)("Verwaltung_Mit_PlattformNr"), Int32)

					' Each nullable column follows the same rule: DBNull becomes the Sql type's
					' Null, and any other value is cast to the plain .NET type. For example, a
					' Sequenz of 3 becomes SqlInt32 3.
					If result.Rows(0)("Verwaltung_MitNr") Is DBNull.Value = True Then
						m_iVerwaltung_MitNr = SqlInt32.Null
					Else
						m_iVerwaltung_MitNr = CType(result.Rows(0)("Verwaltung_MitNr"), Int32)
					End If

					If result.Rows(0)("PlattformNr") Is DBNull.Value = True Then
						m_iPlattformNr = SqlInt32.Null
					Else
						m_iPlattformNr = CType(result.Rows(0)("PlattformNr"), Int32)
					End If

					If result.Rows(0)("Beschreibung") Is DBNull.Value = True Then
						m_sBeschreibung = SqlString.Null
					Else
						m_sBeschreibung = CType(result.Rows(0)("Beschreibung"), String)
					End If

					If result.Rows(0)("Sequenz") Is DBNull.Value = True Then
						m_iSequenz = SqlInt32.Null
					Else
						m_iSequenz = CType(result.Rows(0)("Sequenz"), Int32)
					End If

					If result.Rows(0)("Aktiv") Is DBNull.Value = True Then
						m_bAktiv = SqlBoolean.Null
					Else
						m_bAktiv = CType(result.Rows(0)("Aktiv"), Boolean)
					End If

					If result.Rows(0)("Erstellt_am") Is DBNull.Value = True Then
						m_daErstellt_am = SqlDateTime.Null
					Else
						m_daErstellt_am = CType(result.Rows(0)("Erstellt_am"), Date)
					End If

					If result.Rows(0)("Mutiert_am") Is DBNull.Value = True Then
						m_daMutiert_am = SqlDateTime.Null
					Else
						m_daMutiert_am = CType(result.Rows(0)("Mutiert_am"), Date)
					End If

					If result.Rows(0)("Mutierer") Is DBNull.Value = True Then
						m_iMutierer = SqlInt32.Null
					Else
						m_iMutierer = CType(result.Rows(0)("Mutierer"), Int32)
					End If

					If result.Rows(0)("Beziehungstypnr") Is DBNull.Value = True Then
						m_iBeziehungstypnr = SqlInt32.Null
					Else
						m_iBeziehungstypnr = CType(result.Rows(0)("Beziehungstypnr"), Int32)
					End If

				End If

				' The table is returned even when it has no rows, so callers should check
				' Rows.Count instead of relying on the fields.
				Return result
			End If

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_Mit_Plattform::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			' The adapter is disposed together with the command. The returned DataTable stays
			' usable because its rows have already been loaded into memory.
			adapter.Dispose()
		End Try

	End Function


	''' <summary>
	''' Returns every row the procedure yields without touching any field, so this object's current
	''' state is not affected.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Plattform_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim result As DataTable = New DataTable("Verwaltung_Mit_Plattform")
		Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' This executes the command and returns the number of affected rows
			adapter.Fill(result)

			' Retrieve output parameters
			m_iErrorCode = CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Int32)

			' The error code is checked only after Fill, so a failure reported by the procedure
			' discards rows that have already been loaded.
			If m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Plattform_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			Else
				Return result
			End If

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_Mit_Plattform::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adapter.Dispose()
		End Try

	End Function


	''' <summary>
	''' This key is sent to Update, Delete and SelectOne, so it must be set before those calls or
	''' filled by Insert.
	''' </summary>
	Public Property iVerwaltung_Mit_PlattformNr() As SqlInt32
		Get
			Return m_iVerwaltung_Mit_PlattformNr
		End Get
		Set(Value As SqlInt32)
			' Rejecting Null here keeps a caller from clearing the key, though a field that has
			' never been set still holds its default.
			If Value.IsNull = True Then
				' Error Condition - Primary-/Unique-Fields can't be NULL
				Throw New ArgumentOutOfRangeException("iVerwaltung_Mit_PlattformNr", "iVerwaltung_Mit_PlattformNr can't be NULL")
			Else
				m_iVerwaltung_Mit_PlattformNr = Value
			End If
		End Set
	End Property


	''' <summary>
	''' This setter and the ones below accept Null and store it unchecked, and the value is sent as
	''' a database NULL on the next Insert or Update.
	''' </summary>
	Public Property iVerwaltung_MitNr() As SqlInt32
		Get
			Return m_iVerwaltung_MitNr
		End Get
		Set(Value As SqlInt32)
			m_iVerwaltung_MitNr = Value
		End Set
	End Property


	Public Property iPlattformNr() As SqlInt32
		Get
			Return m_iPlattformNr
		End Get
		Set(Value As SqlInt32)
			m_iPlattformNr = Value
		End Set
	End Property


	Public Property sBeschreibung() As SqlString
		Get
			Return m_sBeschreibung
		End Get
		Set(Value As SqlString)
			m_sBeschreibung = Value
		End Set
	End Property


	Public Property iSequenz() As SqlInt32
		Get
			Return m_iSequenz
		End Get
		Set(Value As SqlInt32)
			m_iSequenz = Value
		End Set
	End Property


	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property


	Public Property daErstellt_am() As SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(Value As SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property


	Public Property daMutiert_am() As SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(Value As SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property


	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property


	''' <summary>
	''' As with the other non-key properties, the value is stored as given and only reaches the
	''' database on the next Insert or Update.
	''' </summary>
	Public Property iBeziehungstypnr() As SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(Value As SqlInt32)
			m_iBeziehungstypnr = Value
		End Set
	End Property

End Class
