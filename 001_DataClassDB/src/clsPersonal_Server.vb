' Maps one row of the Personal_Server data to private SqlTypes fields and moves it to and from the
' database through stored procedures. The public properties fill the fields. Insert, Update and
' Delete then send them as parameters, SelectOne loads them back from the first returned row, and
' SelectAll returns rows without touching them. Every method takes its connection, transaction
' state, m_iErrorCode and m_iRowsAffected from clsDBInteractionBase. Each method checks the
' procedure's output error code and turns any failure into a wrapped exception. Update, Delete and
' SelectOne need iPersonal_ServerNr set first, either through the property or by a prior Insert.
Option Explicit On 
Option Strict On 

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Security.Permissions
Imports System.Data.SqlClient

''' <summary>
''' One instance holds one row's values, and the fields persist between calls. Reusing an instance
''' after SelectOne or Insert therefore carries that row's values into the next Update or Delete.
''' </summary>
Public Class clsPersonal_Server
	Inherits clsDBInteractionBase
	''' <summary>
	''' Fields use SqlTypes so that a database NULL can be held and sent back as NULL. SelectOne
	''' stores a DBNull column as the matching type's Null rather than a default value.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iBeziehungstypnr As SqlInt32
	Private m_iMutierer As SqlInt32
	Private m_iPersonalNr As SqlInt32
	''' <summary>
	''' Key of the row: written by Insert's output parameter, read by Update, Delete and SelectOne,
	''' and refused as Null by its property.
	''' </summary>
	Private m_iPersonal_ServerNr As SqlInt32
	Private m_iServerNr As SqlInt32
	Private m_iSequenz As SqlInt32
	Private m_sBeschreibung As SqlString

#Region "Insert and Update"

	''' <summary>
	''' Sends all nine column fields as inputs and receives the new key and the error code as
	''' outputs. On success m_iPersonal_ServerNr holds the new key, so a following Update or Delete
	''' on the same instance addresses the inserted row.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Personal_Server_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Arguments after the name are type, size, direction, nullable flag, precision 10,
			' scale 0, an empty source column, row version and the value. The source column and
			' row version only matter to a data adapter, which is not used here.
			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			
			' The key is read back after execution, so its value before the call is not what ends
			' up in the field.
			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_ServerNr", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_ServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			' A connection created by the base class is opened here and closed in Finally. A
			' provider-owned connection is assumed already open, and the command must be given the
			' pending transaction: SqlClient rejects a command without it while the connection has
			' an active local transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count is kept in the base field but not checked, so a call that changes zero
			' rows still returns True when the error code is AllOk.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			' DirectCast relies on Value coming back as SqlInt32 because the parameter was created
			' with a SqlInt32 value. If the procedure leaves the output NULL, converting
			' SqlInt32.Null to Int32 throws, and the catch below wraps that exception.
			m_iPersonal_ServerNr = CType(DirectCast(cmdToExecute.Parameters("@iPersonal_ServerNr").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			' Any code other than LLBLError.AllOk is treated as failure, even though the command
			' itself ran without error.
			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Personal_Server_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			' Every failure, including the error-code exception above, is rethrown with the
			' original as InnerException. The method therefore never returns False, and callers
			' must catch rather than test the result.
			Throw New Exception("clsPersonal_Server::Insert::Error occured.", ex)
		Finally
			' Only a connection this class opened is closed, so a provider's connection and its
			' transaction stay open for further calls.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Overwrites every column of the row identified by m_iPersonal_ServerNr with the current field
	''' values. Fields still Null are sent as NULL, so either load the row with SelectOne or set
	''' every property before calling this.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Personal_Server_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Unlike the other inputs, the key parameter is marked non-nullable, matching the
			' property's refusal of Null.
			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_ServerNr", SqlDbType.Int, 4,ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_ServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8,ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4,ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			' Update returns no key, so only the error code is read back.
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Personal_Server_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsPersonal_Server::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Needs only the key. The other fields are left as they were, so the instance still holds the
	''' deleted row's values afterwards.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Personal_Server_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_ServerNr", SqlDbType.Int, 4,ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_ServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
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
				Throw New Exception("Stored Procedure 'pr_Personal_Server_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsPersonal_Server::Delete::Error occured.", ex)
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
	''' Fetches the row for m_iPersonal_ServerNr into a table named Personal_Server. It returns that
	''' table and also copies its first row into the fields, so the properties reflect the database
	''' afterwards.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Personal_Server_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Personal_Server")
		' The adapter is built on the command before the connection and parameters are set; it
		' uses the same command object, so later changes still apply.
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_ServerNr", SqlDbType.Int, 4,ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_ServerNr))
			
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill leaves an already opened connection open. The output error code is read only
			' after Fill because it is available once the result reader has been consumed.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Personal_Server_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' With no matching row the fields keep their previous values and an empty table is
			' returned without an exception. If several rows come back, only row 0 is copied.
			If resultTable.Rows.Count > 0 Then

				' The key column is cast without a DBNull check, so a NULL key in the result would
				' throw, and the catch would wrap the exception.
				m_iPersonal_ServerNr = CType(resultTable.Rows(0)("Personal_ServerNr"), Int32)
				' Each nullable column maps DBNull to the type's Null. For example, a NULL
				' Beschreibung becomes SqlString.Null, not an empty string, and Update would send
				' it back as NULL.
				If resultTable.Rows(0)("PersonalNr") Is DBNull.Value Then
					m_iPersonalNr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iPersonalNr = CType(resultTable.Rows(0)("PersonalNr"), Int32)
				End If
				If resultTable.Rows(0)("ServerNr") Is DBNull.Value Then
					m_iServerNr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iServerNr = CType(resultTable.Rows(0)("ServerNr"), Int32)
				End If
				If resultTable.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = Global.System.Data.SqlTypes.SqlString.Null
				Else
					m_sBeschreibung = CType(resultTable.Rows(0)("Beschreibung"), String)
				End If
				If resultTable.Rows(0)("Sequenz") Is DBNull.Value Then
					m_iSequenz = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iSequenz = CType(resultTable.Rows(0)("Sequenz"), Int32)
				End If
				If resultTable.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = Global.System.Data.SqlTypes.SqlBoolean.Null
				Else
					' A bit column arrives as Boolean and widens implicitly into SqlBoolean; the
					' dates likewise arrive as DateTime and become SqlDateTime.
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
				If resultTable.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
					m_iBeziehungstypnr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iBeziehungstypnr = CType(resultTable.Rows(0)("Beziehungstypnr"), Int32)
				End If

			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsPersonal_Server::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			dataAdapter.Dispose()
		End Try

	End Function

	''' <summary>
	''' Returns every row the procedure yields, as a table named Personal_Server. Apart from
	''' m_iErrorCode and the connection handling, no field is read or changed.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Personal_Server_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Personal_Server")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4,ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Output parameters are populated only after the result set is fully read, which Fill
			' has done by this point.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Personal_Server_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsPersonal_Server::SelectAll::Error occured.", ex)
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
	''' Only the key property validates its input: a Null is rejected with
	''' ArgumentOutOfRangeException before the field changes.
	''' </summary>
	Public Property iPersonal_ServerNr() As SqlInt32
		Get
			Return m_iPersonal_ServerNr
		End Get
		Set(ByVal Value As SqlInt32)
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iPersonal_ServerNr", "iPersonal_ServerNr can't be NULL")
			End If
			m_iPersonal_ServerNr = Value
		End Set
	End Property

	''' <summary>
	''' This and the remaining properties store any value, including Null, without checks. Invalid
	''' references or lengths surface only when a procedure runs, and then arrive wrapped by the
	''' calling method's exception.
	''' </summary>
	Public Property iPersonalNr() As SqlInt32
		Get
			Return m_iPersonalNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iPersonalNr = Value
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
	''' Both dates are plain stored values; nothing in this class sets them, so callers supply them
	''' for Insert and Update.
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

	''' <summary>
	''' The Mutierer value is likewise only stored and passed through as a parameter.
	''' </summary>
	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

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
