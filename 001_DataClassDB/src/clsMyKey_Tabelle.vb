Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Table class of MyKey_Tabelle, keyed by sTabelle. The caller sets the key before Insert.
''' </summary>
Public Class clsMyKey_Tabelle
	Inherits clsDBInteractionBase
	''' <summary>
	''' The last key handed out for the table named in m_sTabelle. get_dbkey raises it by one and
	''' writes it back on each call.
	''' </summary>
	Private m_iKeyvalue As SqlInt32
	''' <summary>
	''' The table name is the row key. It is sent as a non-nullable VarChar(255), so a name longer
	''' than 255 characters is cut to that length before the procedure compares it.
	''' </summary>
	Private m_sTabelle As SqlString

#Region "Insert and Update"

	''' <summary>
	''' Writes the current field values, the key included, as a new row.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_MyKey_Tabelle_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Both columns are sent. get_dbkey calls Insert with Keyvalue 1 when the table has no
			' row yet.
			cmdToExecute.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sTabelle))
			cmdToExecute.Parameters.Add(New SqlParameter("@iKeyvalue", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKeyvalue))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A local connection is opened around this single call. A shared one must already be
			' open, which get_dbkey ensures before calling Insert or Update, and the command
			' enlists in the provider's pending transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			' A status other than AllOk throws, so a True return always means the procedure
			' reported success.
			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_MyKey_Tabelle_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			' The wrapper keeps the original error as InnerException, so a caller such as
			' get_dbkey receives the procedure's code inside it.
			Throw New Exception("clsMyKey_Tabelle::Insert::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Overwrites every column of the row chosen by m_sTabelle with the current field values.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_MyKey_Tabelle_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sTabelle))
			' get_dbkey reaches Update with Keyvalue already raised by one. The stored value then
			' equals the key that get_dbkey returns.
			cmdToExecute.Parameters.Add(New SqlParameter("@iKeyvalue", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKeyvalue))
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
				Throw New Exception("Stored Procedure 'pr_MyKey_Tabelle_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsMyKey_Tabelle::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Removes the row chosen by m_sTabelle.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_MyKey_Tabelle_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Deleting the row for a table makes the next get_dbkey call for it find no row and
			' start again at 1.
			cmdToExecute.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sTabelle))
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
				Throw New Exception("Stored Procedure 'pr_MyKey_Tabelle_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsMyKey_Tabelle::Delete::Error occured.", ex)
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
		cmdToExecute.CommandText = "dbo.[pr_MyKey_Tabelle_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("MyKey_Tabelle")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@sTabelle", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sTabelle))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill consumes the result set first, and only then is @iErrorCode read.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_MyKey_Tabelle_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' On a hit, Keyvalue is loaded here and becomes the base that get_dbkey increments. On
			' a miss, both fields keep the values get_dbkey set just before the call.
			If resultTable.Rows.Count > 0 Then
				' Tabelle is copied back from the row as the database holds it, replacing the name
				' the caller passed in.
				If resultTable.Rows(0)("Tabelle") Is DBNull.Value Then
					m_sTabelle = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sTabelle = CType(resultTable.Rows(0)("Tabelle"), String)
				End If
				If resultTable.Rows(0)("Keyvalue") Is DBNull.Value Then
					m_iKeyvalue = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iKeyvalue = CType(resultTable.Rows(0)("Keyvalue"), Int32)
				End If
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsMyKey_Tabelle::SelectOne::Error occured.", ex)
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
		cmdToExecute.CommandText = "dbo.[pr_MyKey_Tabelle_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("MyKey_Tabelle")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the status parameter is sent, and neither field changes.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Returns every row, one per table name, without touching m_sTabelle or m_iKeyvalue.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_MyKey_Tabelle_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsMyKey_Tabelle::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			dataAdapter.Dispose()
		End Try

	End Function

	''' <summary>
	''' Hands out the next free key of a table and records it, so that no key is given twice. Table
	''' names compare without regard to case. A closed shared connection is opened here and closed
	''' again afterwards.
	''' </summary>
	Public Function get_dbkey(ByVal Tabelle As String) As Long
		' Only a shared connection that is still closed is opened here, because Insert and Update
		' never open a shared connection themselves. A local connection is left closed, since
		' SelectOne, Insert and Update each open and close it, and opening it here first would
		' make their own Open fail on an already open connection.
		Dim bOpenedHere As Boolean = Not m_bMainConnectionIsCreatedLocal AndAlso m_scoMainConnection.State = ConnectionState.Closed
		If bOpenedHere Then
			m_scoMainConnection.Open()
		End If
		Try
			' Assigning the field directly skips the property's Null check. The String converts to
			' SqlString implicitly.
			m_sTabelle = Tabelle
			' Example: the first call for a table finds no row, stores Keyvalue 1 and returns 1.
			' The next call loads 1, stores 2 and returns 2. The read and the write are separate
			' procedure calls, and they share a transaction only when the connection provider has
			' one pending.
			If SelectOne().Rows.Count = 0 Then
				m_iKeyvalue = 1
				' The Boolean results of Insert and Update are not checked, because a failure
				' already arrives as an exception. That exception leaves get_dbkey after Finally
				' has run.
				Insert()
			Else
				' SqlInt32 addition throws OverflowException at Int32.MaxValue. A NULL Keyvalue
				' stays Null after adding 1, so Update sends NULL and .Value below throws
				' SqlNullValueException.
				m_iKeyvalue = m_iKeyvalue + 1
				Update()
			End If
			' The Integer key widens to the Long return type without loss.
			Return m_iKeyvalue.Value
		Finally
			' Closing only a connection opened here leaves a connection the caller opened, and any
			' transaction on it, as it was before.
			If bOpenedHere Then
				m_scoMainConnection.Close()
			End If
		End Try
	End Function

#End Region


#Region "Public Properties"
	Public Property sTabelle() As SqlString
		Get
			Return m_sTabelle
		End Get
		Set(ByVal Value As SqlString)
			' A Null name is refused, so the property can never make the key parameter NULL.
			' get_dbkey writes the field directly and does not pass through this check.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("sTabelle", "sTabelle can't be NULL")
			End If
			m_sTabelle = Value
		End Set
	End Property

	''' <summary>
	''' Accepts Null, which Insert and Update store as NULL. A NULL stored this way makes the next
	''' get_dbkey for that table return no number.
	''' </summary>
	Public Property iKeyvalue() As SqlInt32
		Get
			Return m_iKeyvalue
		End Get
		Set(ByVal Value As SqlInt32)
			m_iKeyvalue = Value
		End Set
	End Property


#End Region


End Class
