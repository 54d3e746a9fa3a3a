' Maps one row of dbo.Funktionstelle_Server to a set of SqlTypes fields and moves that row to and
' from the database through five stored procedures named pr_Funktionstelle_Server_Insert, _Update,
' _Delete, _SelectOne and _SelectAll. Each method builds a command from the fields, runs it on the
' main connection and reads back an @iErrorCode output; any value other than LLBLError.AllOk is
' turned into an exception. Insert writes the new key into iFunktionstelle_ServerNr, and
' SelectOne, Update and Delete all use that key, so it must be set before any of those three is
' called. A connection created locally is opened and closed by each call. Otherwise the command
' joins the provider's pending transaction, if there is one.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Public Class clsFunktionstelle_Server
	Inherits clsDBInteractionBase

	'=======================================================================
	' Generated class for the table dbo.Funktionstelle_Server
	'=======================================================================

#Region "Member Variables"

	''' <summary>
	''' The fields are SqlTypes structures, so each one can hold a database NULL apart from 0, False
	''' or an empty string. A field that was never assigned keeps the default structure, which is
	''' Null, and is sent as NULL.
	''' </summary>
	Private m_bAktiv As SqlTypes.SqlBoolean
	Private m_daErstellt_am As SqlTypes.SqlDateTime
	Private m_daMutiert_am As SqlTypes.SqlDateTime
	Private m_iBeziehungstypnr As SqlTypes.SqlInt32
	Private m_iMutierer As SqlTypes.SqlInt32
	Private m_iFunktionStelleNr As SqlTypes.SqlInt32
	Private m_iFunktionstelle_ServerNr As SqlTypes.SqlInt32
	Private m_iServerNr As SqlTypes.SqlInt32
	Private m_iSequenz As SqlTypes.SqlInt32
	Private m_sBeschreibung As SqlTypes.SqlString

#End Region
#Region "Public Properties"

	''' <summary>
	''' Property: m_iFunktionstelle_ServerNr
	''' Primary key: True - no Nulls allowed
	''' </summary>
	Public Property iFunktionstelle_ServerNr() As SqlTypes.SqlInt32
		Get
			Return m_iFunktionstelle_ServerNr
		End Get
		Set(Value As SqlTypes.SqlInt32)
			' Only callers who go through this property are checked. Insert and SelectOne assign
			' the field directly.
			If Value.IsNull Then Throw New ArgumentOutOfRangeException("iFunktionstelle_ServerNr", "iFunktionstelle_ServerNr can't be NULL")

			m_iFunktionstelle_ServerNr = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_iFunktionStelleNr
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property iFunktionStelleNr() As SqlTypes.SqlInt32
		Get
			Return m_iFunktionStelleNr
		End Get
		Set(Value As SqlTypes.SqlInt32)
			' No check here, so a Null value reaches the stored procedure as a database NULL.
			m_iFunktionStelleNr = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_iServerNr
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property iServerNr() As SqlTypes.SqlInt32
		Get
			Return m_iServerNr
		End Get
		Set(Value As SqlTypes.SqlInt32)
			m_iServerNr = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_sBeschreibung
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property sBeschreibung() As SqlTypes.SqlString
		Get
			Return m_sBeschreibung
		End Get
		Set(Value As SqlTypes.SqlString)
			m_sBeschreibung = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_iSequenz
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property iSequenz() As SqlTypes.SqlInt32
		Get
			Return m_iSequenz
		End Get
		Set(Value As SqlTypes.SqlInt32)
			m_iSequenz = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_bAktiv
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property bAktiv() As SqlTypes.SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(Value As SqlTypes.SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_daErstellt_am
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property daErstellt_am() As SqlTypes.SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(Value As SqlTypes.SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_daMutiert_am
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property daMutiert_am() As SqlTypes.SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(Value As SqlTypes.SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_iMutierer
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property iMutierer() As SqlTypes.SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(Value As SqlTypes.SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

	''' <summary>
	''' Property: m_iBeziehungstypnr
	''' Primary key: False - Nulls are allowed
	''' </summary>
	Public Property iBeziehungstypnr() As SqlTypes.SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(Value As SqlTypes.SqlInt32)
			m_iBeziehungstypnr = Value
		End Set
	End Property


#End Region
#Region "Public Methods"

	''' <summary>
	''' Sends every non-key column as an input parameter. The key is not sent as input; it comes
	''' back through an output parameter.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim oCmd As New SqlCommand()

		oCmd.CommandText = "dbo.[pr_Funktionstelle_Server_Insert]"
		oCmd.CommandType = CommandType.StoredProcedure

		oCmd.Connection = m_scoMainConnection

		Try

			' The constructor arguments are: name, type, size, direction, nullable flag,
			' precision, scale, source column, row version and value. The source column and row
			' version matter only for data-adapter updates, which this class does not use.
			oCmd.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
			oCmd.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			' The declared parameter width is 255 characters.
			oCmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			oCmd.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			oCmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			oCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			oCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			oCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			oCmd.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

			' This is an output parameter, so the current key value is only a placeholder. The
			' procedure supplies the real key.
			oCmd.Parameters.Add(New SqlParameter("@iFunktionstelle_ServerNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_ServerNr))
			oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A connection created locally is opened here and closed in Finally. A shared
			' connection is not opened, so it must already be open before this call, or
			' ExecuteNonQuery fails.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
			    ' The command is enlisted only while the provider reports a pending transaction.
			    ' Otherwise it runs on the shared connection without a transaction.
			    If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' The affected-row count is kept in m_iRowsAffected but is not tested. If the error
			' code is AllOk, zero rows still ends in True.
			m_iRowsAffected = oCmd.ExecuteNonQuery()

			    ' Stores the generated key in the field. After a successful Insert, the same
			    ' object can go straight to Update, Delete or SelectOne.
			    m_iFunktionstelle_ServerNr = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iFunktionstelle_ServerNr").Value, SqlTypes.SqlInt32))
			    m_iErrorCode = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			' This throw is inside the Try, so the Catch below wraps it like any other failure.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Funktionstelle_Server_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())

			Return True

		Catch ex As Exception
			' Every failure, including a bad error code, reaches the caller as a new exception
			' with this message. The original failure is kept as InnerException.
			Throw New Exception("clsFunktionstelle_Server::Insert::Error occured.", ex)
		Finally
			' Only a connection created locally is closed. A shared connection stays open for its
			' owner. The command is disposed on every path.
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCmd.Dispose()
		End Try

	End Function

	''' <summary>
	''' Sends the key and every column value, including Null ones. To keep the current values of
	''' columns the caller does not change, load the row with SelectOne first.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim oCmd As New SqlCommand()

		oCmd.CommandText = "dbo.[pr_Funktionstelle_Server_Update]"
		oCmd.CommandType = CommandType.StoredProcedure

		oCmd.Connection = m_scoMainConnection

		Try

			' The key is declared not nullable here. Its property setter already refuses Null.
			oCmd.Parameters.Add(New SqlParameter("@iFunktionstelle_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_ServerNr))
			oCmd.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
			oCmd.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
			oCmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			oCmd.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			oCmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			oCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			oCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			oCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			oCmd.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

			' The stored procedure reports its outcome only through this output. Update has no
			' return value from the database apart from the row count.
			oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
			    ' Same transaction rule as in Insert: the command is enlisted only while the
			    ' provider has a transaction pending.
			    If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			m_iRowsAffected = oCmd.ExecuteNonQuery()

			    m_iErrorCode = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			' An error code other than AllOk is raised as an exception here. A call that ends
			' without an exception means the procedure reported AllOk.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Funktionstelle_Server_Update' reported the ErrorCode: " + m_iErrorCode.ToString())

			Return True

		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Server::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCmd.Dispose()
		End Try

	End Function

	''' <summary>
	''' Identifies the row only by iFunktionstelle_ServerNr. No other field is sent or changed.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim oCmd As New SqlCommand()

		oCmd.CommandText = "dbo.[pr_Funktionstelle_Server_Delete]"
		oCmd.CommandType = CommandType.StoredProcedure

		oCmd.Connection = m_scoMainConnection

		Try

			oCmd.Parameters.Add(New SqlParameter("@iFunktionstelle_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_ServerNr))

			oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
			    If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			m_iRowsAffected = oCmd.ExecuteNonQuery()

			    ' As in the other methods, the row count is stored, and only the error code
			    ' decides success.
			    m_iErrorCode = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Funktionstelle_Server_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())

			Return True

		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Server::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCmd.Dispose()
		End Try

	End Function


	''' <summary>
	''' Loads the row whose key is in iFunktionstelle_ServerNr. It copies the first returned row
	''' into the fields and also returns the whole table.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim oCmd As New SqlCommand("dbo.[pr_Funktionstelle_Server_SelectOne]"), oDataTable As New DataTable("Funktionstelle_Server")
		' The adapter runs oCmd itself, so the parameters and transaction set on oCmd below also
		' apply to the fill.
		Dim oDataAdapter As New SqlDataAdapter(oCmd)

		oCmd.CommandType = CommandType.StoredProcedure

		oCmd.Connection = m_scoMainConnection

		Try

			oCmd.Parameters.Add(New SqlParameter("@iFunktionstelle_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionstelle_ServerNr))

			oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
			    If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' Fill reads the full result set and closes its reader. This is why the output
			' parameter can be read on the next step.
			oDataAdapter.Fill(oDataTable)

			    ' Output parameter values are only available after the result set has been
			    ' consumed. Reading them before Fill would give no result.
			    m_iErrorCode = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Funktionstelle_Server_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())

			' When no row matches, the fields keep their previous values and an empty table is
			' returned without an error. When several rows come back, only row 0 is used.
			If (oDataTable.Rows.Count > 0) Then

				' The key column is converted without a DBNull check. It is the one column this
				' method treats as never NULL.
				m_iFunktionstelle_ServerNr = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("Funktionstelle_ServerNr")))
				' Each nullable column follows the same pattern. DBNull becomes the SqlTypes Null,
				' and any other value is converted with CInt, CStr, CBool or CDate. For example, a
				' NULL in Sequenz gives iSequenz.IsNull = True, not 0.
				If oDataTable.Rows(0)("FunktionStelleNr") Is DBNull.Value Then
					m_iFunktionStelleNr = SqlTypes.SqlInt32.Null
				Else
					m_iFunktionStelleNr = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("FunktionStelleNr")))
				End If
				If oDataTable.Rows(0)("ServerNr") Is DBNull.Value Then
					m_iServerNr = SqlTypes.SqlInt32.Null
				Else
					m_iServerNr = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("ServerNr")))
				End If
				If oDataTable.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = SqlTypes.SqlString.Null
				Else
					m_sBeschreibung = New SqlTypes.SqlString(CStr(oDataTable.Rows(0)("Beschreibung")))
				End If
				If oDataTable.Rows(0)("Sequenz") Is DBNull.Value Then
					m_iSequenz = SqlTypes.SqlInt32.Null
				Else
					m_iSequenz = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("Sequenz")))
				End If
				If oDataTable.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = New SqlTypes.SqlBoolean(CBool(oDataTable.Rows(0)("Aktiv")))
				End If
				If oDataTable.Rows(0)("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = SqlTypes.SqlDateTime.Null
				Else
					m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(oDataTable.Rows(0)("Erstellt_am")))
				End If
				If oDataTable.Rows(0)("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(oDataTable.Rows(0)("Mutiert_am")))
				End If
				If oDataTable.Rows(0)("Mutierer") Is DBNull.Value Then
					m_iMutierer = SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("Mutierer")))
				End If
				If oDataTable.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
					m_iBeziehungstypnr = SqlTypes.SqlInt32.Null
				Else
					m_iBeziehungstypnr = New SqlTypes.SqlInt32(CInt(oDataTable.Rows(0)("Beziehungstypnr")))
				End If
			End If

 			' Callers get both the filled fields and the raw table, which may hold columns the
 			' fields do not map.
 			Return oDataTable

		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Server::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCmd.Dispose()
			' The adapter is disposed as well as the command, on success and on failure alike.
			oDataAdapter.Dispose()
		End Try
	End Function

	''' <summary>
	''' Returns every row the procedure yields, with no parameters except the error code. No field
	''' other than m_iErrorCode is changed.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim oCmd As New SqlCommand("dbo.[pr_Funktionstelle_Server_SelectAll]"), oDataTable As New DataTable("Funktionstelle_Server")
		Dim oDataAdapter As New SqlDataAdapter(oCmd)

		oCmd.CommandType = CommandType.StoredProcedure

		oCmd.Connection = m_scoMainConnection

		Try

			oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
			    If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
			End If

			' Same ordering as SelectOne: fill first, then read the output error code.
			oDataAdapter.Fill(oDataTable)

			    m_iErrorCode = New SqlTypes.SqlInt32(CType(oCmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			' The check only runs after the rows are loaded. A bad code therefore throws away a
			' filled table instead of returning it.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Funktionstelle_Server_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())

 			Return oDataTable

		Catch ex As Exception
			Throw New Exception("clsFunktionstelle_Server::SelectAll::Error occured.", ex)
		Finally
			' The same cleanup as in SelectOne: a local connection is closed, and the command and
			' adapter are disposed.
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCmd.Dispose()
			oDataAdapter.Dispose()
		End Try
	End Function


#End Region

End Class
