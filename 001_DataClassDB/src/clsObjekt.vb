Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

''' <summary>
''' Table class of Objekt, keyed by iObjektNr. The caller sets the key before Insert.
''' </summary>
Public Class clsObjekt
	Inherits clsDBInteractionBase
	''' <summary>
	''' Active flag, sent as a nullable Bit. Besides True and False it can hold Null, which is
	''' stored as a database NULL.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_iObjektNr As SqlInt32
	Private m_sBeschreibung As SqlString
	Private m_sBezeichnung As SqlString
	''' <summary>
	''' Kept as text: this class stores and loads it like the other strings and never executes or
	''' interprets it.
	''' </summary>
	Private m_sStored_Proc_Beziehungen As SqlString

#Region "Insert and Update"

	''' <summary>
	''' Writes the current field values, the key included, as a new row.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		' Each call uses a fresh command that is disposed in Finally, whatever the outcome.
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Objekt_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Parameter names carry a type letter and must match the procedure's parameters.
			' SelectOne reads the columns by their plain names, such as ObjektNr.
			cmdToExecute.Parameters.Add(New SqlParameter("@iObjektNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iObjektNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			' SqlBoolean maps onto the Bit parameter. Size 1 is the declared width for bit, and a
			' Null flag goes out as NULL.
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@sStored_Proc_Beziehungen", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sStored_Proc_Beziehungen))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A local connection is opened only for this call. A shared one must already be open,
			' and the command is placed in the provider's transaction when one is pending.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The affected-row count is stored in the base class but not judged here. Only the
			' returned status can fail the call.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			' The output value is read after execution, because the procedure sets it only when it
			' finishes.
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Objekt_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			' All errors, including a non-AllOk status, leave here wrapped with the method name.
			' The original error stays in InnerException.
			Throw New Exception("clsObjekt::Insert::Error occured.", ex)
		Finally
			' A shared connection stays open for the provider. Only a connection created locally
			' is closed.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Overwrites every column of the row chosen by m_iObjektNr with the current field values.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Objekt_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' All five columns are sent. Any field still Null writes NULL over the stored value,
			' so fields should be loaded, for example by SelectOne, before changing just one of
			' them.
			cmdToExecute.Parameters.Add(New SqlParameter("@iObjektNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iObjektNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@sStored_Proc_Beziehungen", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sStored_Proc_Beziehungen))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' A zero count is not raised as an error here. Only @iErrorCode decides success.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Objekt_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsObjekt::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Removes the row chosen by m_iObjektNr.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Objekt_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' The key alone identifies the row. The other fields keep their values in this object
			' after the delete.
			cmdToExecute.Parameters.Add(New SqlParameter("@iObjektNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iObjektNr))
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
				Throw New Exception("Stored Procedure 'pr_Objekt_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsObjekt::Delete::Error occured.", ex)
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
		cmdToExecute.CommandText = "dbo.[pr_Objekt_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Objekt")
		' The adapter uses this command for Fill. Fill opens a closed connection and closes it
		' again afterwards, so this method also works on a shared connection the caller has not
		' opened.
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			cmdToExecute.Parameters.Add(New SqlParameter("@iObjektNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iObjektNr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The whole result set is read before the output parameter, whose value exists only
			' after the results have been consumed.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Objekt_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			' No matching row leaves all five fields as they were and returns an empty table. Only
			' row 0 is copied when several come back.
			If resultTable.Rows.Count > 0 Then
				' Each column name must exist in the procedure's result set, or the row indexer
				' throws. DBNull becomes the SqlTypes Null, so a NULL column stays distinguishable
				' from an empty or zero value.
				If resultTable.Rows(0)("ObjektNr") Is DBNull.Value Then
					m_iObjektNr = Global.System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iObjektNr = CType(resultTable.Rows(0)("ObjektNr"), Int32)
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
				If resultTable.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = Global.System.Data.SqlTypes.SqlBoolean.Null
				Else
					' A bit column arrives as a boxed Boolean. CType unboxes it, and the
					' conversion to SqlBoolean after that is implicit.
					m_bAktiv = CType(resultTable.Rows(0)("Aktiv"), Boolean)
				End If
				If resultTable.Rows(0)("Stored_Proc_Beziehungen") Is DBNull.Value Then
					m_sStored_Proc_Beziehungen = Global.System.Data.SqlTypes.SqlString.Null
				Else
					' Copied like the other strings, as data only.
					m_sStored_Proc_Beziehungen = CType(resultTable.Rows(0)("Stored_Proc_Beziehungen"), String)
				End If
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsObjekt::SelectOne::Error occured.", ex)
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
		cmdToExecute.CommandText = "dbo.[pr_Objekt_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("Objekt")
		Dim dataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the status parameter is sent, and the fields of this object are neither read
			' nor changed.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill returns every row the procedure selects, with the procedure's column names.
			dataAdapter.Fill(resultTable)
			m_iErrorCode = CType(DirectCast(cmdToExecute.Parameters("@iErrorCode").Value, Global.System.Data.SqlTypes.SqlInt32), Int32)

			If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
				Throw New Exception("Stored Procedure 'pr_Objekt_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
			End If

			Return resultTable

		Catch ex As Exception
			Throw New Exception("clsObjekt::SelectAll::Error occured.", ex)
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
	Public Property iObjektNr() As SqlInt32
		Get
			Return m_iObjektNr
		End Get
		Set(ByVal Value As SqlInt32)
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iObjektNr", "iObjektNr can't be NULL")
			End If
			m_iObjektNr = Value
		End Set
	End Property

	Public Property sBezeichnung() As SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlString)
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

	''' <summary>
	''' Accepts SqlBoolean.Null as a third state besides True and False. Insert and Update store it
	''' as NULL.
	''' </summary>
	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Accepts any string or Null. Values longer than 255 characters are cut to that size when
	''' sent.
	''' </summary>
	Public Property sStored_Proc_Beziehungen() As SqlString
		Get
			Return m_sStored_Proc_Beziehungen
		End Get
		Set(ByVal Value As SqlString)
			m_sStored_Proc_Beziehungen = Value
		End Set
	End Property


#End Region


End Class
