Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Table class of Mitarbeiter, keyed by iMitarbeiternr. The caller sets the key before Insert.
''' </summary>
Public Class clsMitarbeiter
	Inherits clsDBInteractionBase
	Private m_iMitarbeiternr As SqlInt32
	''' <summary>
	''' Plain data columns. Their setters accept Null, and the nullable VarChar(255) parameters pass
	''' a Null on to the procedure as a database NULL.
	''' </summary>
	Private m_sName As SqlString
	Private m_sTgnummer As SqlString
	Private m_sVorname As SqlString

#Region "Insert and Update"

	''' <summary>
	''' Writes the current field values, the key included, as a new row.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		' Each call builds its own command and disposes it in Finally, so no parameters carry over
		' from one call to the next.
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		' The connection belongs to the base class. Whether this method opens it depends on
		' m_bMainConnectionIsCreatedLocal, which is checked below.
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Parameters bind to the procedure by name, so their order here does not have to
			' follow the field order.
			cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
			' SqlParameter sends at most the declared Size, so a name longer than 255 characters
			' is cut to 255 before it reaches the procedure.
			cmdToExecute.Parameters.Add(New SqlParameter("@sName", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
			cmdToExecute.Parameters.Add(New SqlParameter("@sVorname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
			cmdToExecute.Parameters.Add(New SqlParameter("@sTgnummer", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTgnummer))
			' The procedure reports its status through this output parameter. It can only be read
			' back once execution has finished.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A connection this object created is opened just for this call. A connection shared
			' through the provider is not opened here, so the caller must have opened it, because
			' ExecuteNonQuery fails on a closed connection. The command joins the provider's
			' pending transaction, if there is one, so it commits or rolls back together with the
			' other calls.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count goes into the base-class field for callers to inspect. This method
			' does not check it, so a count of zero is not an error here.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			' Any code other than AllOk becomes an exception, and the Catch below wraps it again.
			' A failure therefore always leaves as an exception, and the method never returns
			' False.
			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Mitarbeiter_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			' Every error, including the error-code exception above, is wrapped with the class and
			' method name. The original error stays reachable as InnerException.
			Throw New Exception("clsMitarbeiter::Insert::Error occured.", ex)
		Finally
			' Only a connection created locally is closed. A shared one stays open for the
			' provider's later calls and its transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Overwrites every column of the row chosen by m_iMitarbeiternr with the current field values.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Update sends the same parameter set as Insert. Fields still holding Null are sent as
			' NULL, so to change one column the others must be loaded first, for example through
			' SelectOne.
			cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sName", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
			cmdToExecute.Parameters.Add(New SqlParameter("@sVorname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
			cmdToExecute.Parameters.Add(New SqlParameter("@sTgnummer", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTgnummer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Only @iErrorCode decides success here. A key that matches no row does not by itself
			' raise an error in this method.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Mitarbeiter_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsMitarbeiter::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Removes the row chosen by m_iMitarbeiternr.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the key is sent. The other fields of this object keep their values after the
			' delete.
			cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Mitarbeiter_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsMitarbeiter::Delete::Error occured.", ex)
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
		cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Mitarbeiter")
		' The adapter runs the command on Fill. Fill opens a closed connection itself and closes
		' it again afterwards, so a shared connection does not have to be open before this call.
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill reads the whole result set before the output parameter is read, and an output
			' value is only available once the results have been consumed.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Mitarbeiter_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' When no row matches, the fields stay unchanged and the returned table is empty, so
			' callers can test for absence with Rows.Count. Only the first row is copied into the
			' fields.
			If resultTable.Rows.Count > 0 Then
				' These column names must match the procedure's result set exactly, or the row
				' indexer throws and the call fails as a SelectOne error. DBNull is mapped to the
				' SqlTypes Null so that the field keeps the NULL state.
				If resultTable.Rows(0)("Mitarbeiternr") Is DBNull.Value Then
					m_iMitarbeiternr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					' Option Strict requires an explicit CType from Object. The conversion from
					' Int32 to SqlInt32 after that is implicit.
					m_iMitarbeiternr = CType(resultTable.Rows(0)("Mitarbeiternr"), Int32)
				End If
				If resultTable.Rows(0)("Name") Is DBNull.Value Then
					m_sName = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sName = CType(resultTable.Rows(0)("Name"), String)
				End If
				If resultTable.Rows(0)("Vorname") Is DBNull.Value Then
					m_sVorname = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sVorname = CType(resultTable.Rows(0)("Vorname"), String)
				End If
				If resultTable.Rows(0)("Tgnummer") Is DBNull.Value Then
					m_sTgnummer = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sTgnummer = CType(resultTable.Rows(0)("Tgnummer"), String)
				End If
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsMitarbeiter::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			dataAdapter.Dispose()
		End Try

	End Function

	''' <summary>
	''' Returns every row as a table without touching this object's fields.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Mitarbeiter")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' The only parameter is the error code. No field of this object is sent or changed.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Mitarbeiter_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsMitarbeiter::SelectAll::Error occured.", ex)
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
	''' Refusing Null here means a property assignment can never make Insert, Update, Delete or
	''' SelectOne send NULL for the non-nullable key parameter.
	''' </summary>
	Public Property iMitarbeiternr() As SqlInt32
		Get
			Return m_iMitarbeiternr
		End Get
		Set(ByVal Value As SqlInt32)
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iMitarbeiternr", "iMitarbeiternr can't be NULL")
			End If
			m_iMitarbeiternr = Value
		End Set
	End Property

	''' <summary>
	''' Accepts Null, which Insert and Update then write to the column as NULL.
	''' </summary>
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


#End Region


End Class
