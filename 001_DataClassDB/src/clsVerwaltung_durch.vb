Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Table class of Verwaltung_Durch, keyed by iVerwaltung_durchNr. The caller sets the key before Insert.
''' </summary>
Public Class clsVerwaltung_durch
	Inherits clsDBInteractionBase
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iMutierer As SqlInt32
	Private m_iParentID As SqlInt32
	Private m_iSequenz As SqlInt32
	Private m_iVerwaltung_durchNr As SqlInt32
	Private m_sBeschreibung As SqlString
	Private m_sBezeichnung As SqlString

#Region "Insert and Update"

	''' <summary>
	''' Writes the current field values, the key included, as a new row.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' The key goes first, but parameters are bound by name, so their order is irrelevant
			' while each name matches the procedure's. The iVerwaltung_durchNr setter refuses
			' Null, yet a field that was never assigned is still Null and is sent as a database
			' NULL.
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_durchNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_durchNr))
			' Because Size is 255, SqlClient trims longer strings before sending. A 400-character
			' sBezeichnung arrives with its first 255 characters only.
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			' iParentID is an ordinary nullable integer here: it is sent as is and is not checked
			' against any other row in this code.
			cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			' The output slot the procedure uses to report its outcome. The value passed in is
			' replaced after the command runs.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' An owned connection is opened here and closed in Finally. A provider's connection is
			' neither opened nor closed and must already be open, because ExecuteNonQuery requires
			' an open connection.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				' On a connection with a pending local transaction, SqlClient throws unless the
				' command's Transaction is set to that transaction. The provider's transaction is
				' attached so this insert takes part in it.
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The affected-row count is saved in m_iRowsAffected without being checked. Only the
			' error code decides success.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			' The output value is read after execution, when SqlClient has filled it. A Null
			' output makes the conversion to Int32 throw, and the Catch then wraps that failure.
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			' Any result other than LLBLError.AllOk is raised as an exception carrying the
			' procedure name and the code value.
			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' This is the only return, so a caller never sees False; failure always comes as an
			' exception.
			Return True

		Catch ex As Exception
			' All exceptions from the Try, the error-code one included, end up as InnerException
			' under this message naming the class and method.
			Throw New Exception("clsVerwaltung_durch::Insert::Error occured.", ex)
		Finally
			' Only a connection this object opened is closed. A provider-owned connection stays
			' open for the rest of its transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Overwrites every column of the row chosen by m_iVerwaltung_durchNr with the current field values.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' The key selects the row. All other fields are sent as they stand, so one left Null
			' goes as NULL; loading the row with SelectOne first is how to send the stored values
			' back.
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_durchNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_durchNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				' This uses the same transaction rule as Insert. Without this assignment,
				' SqlClient refuses the update while the provider has a transaction open.
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' A key that matches no row still returns True here, since m_iRowsAffected is not
			' checked and only the error code counts.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			' The class and method name are added here; the original exception, including the
			' procedure's error-code message, becomes InnerException.
			Throw New Exception("clsVerwaltung_durch::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Removes the row chosen by m_iVerwaltung_durchNr.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the key and the error-code output are passed. The object's other fields are
			' left unchanged after the delete.
			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_durchNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_durchNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' As with Update, the row count is not checked, so deleting a key with no row succeeds
			' unless the procedure reports a code.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' Delete either returns True or throws; it never returns False.
			Return True

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_durch::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

#End Region

#Region "Select"

	''' <summary>
	''' Returns the matching row and also loads it into this object's fields.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		' The table is named "Verwaltung_Durch" and gets its columns from the result set. The
		' column names read below have to match those returned by the procedure.
		Dim resultTable As DataTable = New DataTable("Verwaltung_Durch")
		' The adapter uses the command's connection. Since that connection is open when Fill runs,
		' Fill leaves it open and Finally decides whether to close it.
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iVerwaltung_durchNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_durchNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' SqlClient sets output parameters only after the whole result set is consumed, which
			' Fill has done when it returns. The error code is therefore read here.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' With no matching row, an empty table is returned and the fields keep whatever they
			' held before. If more than one row comes back, only the first is copied into the
			' fields.
			If resultTable.Rows.Count > 0 Then
				' Each column is tested for DBNull because converting DBNull to Int32, String,
				' Boolean or DateTime would throw. A NULL becomes the SqlTypes Null of the field
				' instead.
				If resultTable.Rows(0)("Verwaltung_durchNr") Is DBNull.Value Then
					m_iVerwaltung_durchNr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					' The key field is assigned directly, bypassing the iVerwaltung_durchNr
					' setter, so a DBNull key leaves it Null despite that setter's check.
					m_iVerwaltung_durchNr = CType(resultTable.Rows(0)("Verwaltung_durchNr"), Int32)
				End If
				If resultTable.Rows(0)("Bezeichnung") Is DBNull.Value Then
					m_sBezeichnung = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sBezeichnung = CType(resultTable.Rows(0)("Bezeichnung"), String)
				End If
				If resultTable.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sBeschreibung = CType(resultTable.Rows(0)("Beschreibung"), String)
				End If
				If resultTable.Rows(0)("ParentID") Is DBNull.Value Then
					m_iParentID = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					' A NULL ParentID becomes SqlInt32.Null. Otherwise the Int32 value widens to
					' SqlInt32 on assignment.
					m_iParentID = CType(resultTable.Rows(0)("ParentID"), Int32)
				End If
				If resultTable.Rows(0)("Sequenz") Is DBNull.Value Then
					m_iSequenz = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iSequenz = CType(resultTable.Rows(0)("Sequenz"), Int32)
				End If
				If resultTable.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = Global.System.Data.SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = CType(resultTable.Rows(0)("Aktiv"), Boolean)
				End If
				If resultTable.Rows(0)("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = Global.System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daErstellt_am = CType(resultTable.Rows(0)("Erstellt_am"), DateTime)
				End If
				If resultTable.Rows(0)("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = Global.System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = CType(resultTable.Rows(0)("Mutiert_am"), DateTime)
				End If
				If resultTable.Rows(0)("Mutierer") Is DBNull.Value Then
					m_iMutierer = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = CType(resultTable.Rows(0)("Mutierer"), Int32)
				End If
			End If

			' The same data reaches the caller twice: in this table and in the fields just loaded.
			' Finally still runs before the return completes.
			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_durch::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			' The filled DataTable does not depend on the adapter, so disposing the adapter here
			' leaves the returned table usable.
			dataAdapter.Dispose()
		End Try

	End Function

	''' <summary>
	''' Returns every row as a table without touching this object's fields.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Verwaltung_Durch")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the error-code output is sent. Apart from m_iErrorCode, no field is read or
			' written.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Every returned row goes into the table. An empty result gives a table with columns
			' but no rows.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' The returned table belongs to the caller. The command and adapter are disposed in
			' Finally.
			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsVerwaltung_durch::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			dataAdapter.Dispose()
		End Try

	End Function

#End Region


#Region "Public Properties"
	''' <summary>
	''' Every method that addresses one row reads the key from here, either for Insert or to pick a
	''' row.
	''' </summary>
	Public Property iVerwaltung_durchNr() As SqlInt32
		Get
			Return m_iVerwaltung_durchNr
		End Get
		Set(ByVal Value As SqlInt32)
			' Setting Null throws ArgumentOutOfRangeException, so a key assigned through this
			' property always holds a value.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iVerwaltung_durchNr", "iVerwaltung_durchNr can't be NULL")
			End If
			m_iVerwaltung_durchNr = Value
		End Set
	End Property

	Public Property sBezeichnung() As SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlString)
			' Like the other non-key setters, this stores any value unchecked, Null included.
			' Insert and Update send Null as a database NULL.
			m_sBezeichnung = Value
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

	Public Property iParentID() As SqlInt32
		Get
			Return m_iParentID
		End Get
		Set(ByVal Value As SqlInt32)
			' No relation to another row is checked here; any integer or Null is accepted.
			m_iParentID = Value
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

	Public Property daErstellt_am() As SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlDateTime)
			' The stored value is sent to the procedure unchanged; nothing in this class sets a
			' time by itself.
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


#End Region


End Class
