' Maps one database row onto typed fields and moves it through stored procedures. Insert, Update
' and Delete send the fields as parameters. SelectOne copies one returned row back into the
' fields. SelectAll hands every row back as a DataTable. Each method builds a stored-procedure
' command on the inherited main connection. It opens that connection itself only when it was
' created locally; otherwise it joins the provider's pending transaction. It then executes, reads
' the @iErrorCode output and throws when the value is not LLBLError.AllOk. Callers set
' iVerwaltung_Durch_BerechtigungNr before Update, Delete or SelectOne; Insert fills that field
' from an output parameter.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

''' <summary>
''' The connection, connection provider, error code and rows-affected fields used below are not
''' declared here and come from clsDBInteractionBase.
''' </summary>
Public Class clsVerwaltung_Durch_Berechtigung
	Inherits clsDBInteractionBase

	'local variable(s) to hold property value(s)
Private m_bAktiv As SqlBoolean  'local copy
''' <summary>
''' Fields use SqlTypes so a column can hold SQL NULL; SelectOne stores the Null value of each type
''' when the column is DBNull, and Insert and Update send a Null field as SQL NULL.
''' </summary>
Private m_daErstellt_am As SqlDateTime  'local copy
Private m_daMutiert_am As SqlDateTime  'local copy
Private m_iBeziehungstypnr As SqlInt32  'local copy
Private m_iMutierer As SqlInt32  'local copy
Private m_iVerwaltung_DurchNr As SqlInt32  'local copy
''' <summary>
''' Row key: filled by Insert from the procedure's output parameter and sent as the only input
''' identifying the row for Update, Delete and SelectOne.
''' </summary>
Private m_iVerwaltung_Durch_BerechtigungNr As SqlInt32  'local copy
Private m_iBerechtigungNr As SqlInt32  'local copy
Private m_iSequenz As SqlInt32  'local copy
Private m_sBeschreibung As SqlString  'local copy

	''' <summary>
	''' Returns True or throws; no path returns False, so callers detect failure only through the
	''' exception.
	''' </summary>
	Public Overrides Function Insert() As Boolean

		Dim scmSqlCommand As New SqlCommand()
		scmSqlCommand.CommandText = "dbo." & "[pr_Verwaltung_Durch_Berechtigung_Insert]"
		scmSqlCommand.CommandType = CommandType.StoredProcedure
		scmSqlCommand.Connection = m_scoMainConnection

		Try
			' SqlParameter arguments are size, direction, isNullable, precision, scale, source
			' column, row version and value; only direction and value affect the stored-procedure
			' call here.
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			' Size 255 caps the transmitted text, so a longer sBeschreibung is cut to 255
			' characters when sent.
			scmSqlCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			scmSqlCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			scmSqlCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			scmSqlCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			' Passed as Output, so the current field value is not what the procedure receives as
			' the new key; the generated number is read back after execution.
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_BerechtigungNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			' A locally created connection is opened here and closed in Finally. A provider's
			' connection is left as it is, but the command must join its pending transaction,
			' because SqlCommand refuses to execute on a connection with an open local transaction
			' unless Transaction is set.
			If m_bMainConnectionIsCreatedLocal = True Then

				m_scoMainConnection.Open()

			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The affected-row count is stored but not checked; success depends only on the error
			' code below.
			m_iRowsAffected = scmSqlCommand.ExecuteNonQuery()

  		' The output arrives as SqlInt32; converting it to Integer throws if the procedure left it
  		' NULL, and that exception is wrapped by the Catch like any other.
  		m_iVerwaltung_Durch_BerechtigungNr = CType(CType(scmSqlCommand.Parameters("@iVerwaltung_Durch_BerechtigungNr").Value, SqlInt32), Integer)
  		m_iErrorCode = CType(CType(scmSqlCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

			' Any code other than AllOk becomes an exception; it is thrown inside the Try, so the
			' caller receives it as the InnerException of the wrapper below.
			If Not (Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
				Throw (New Exception("Stored Procedure 'pr_Verwaltung_Durch_Berechtigung_Insert' reported the ErrorCode: " & Me.m_iErrorCode.ToString))
			End If

			return true

		Catch ex As Exception

			' All failures, including procedure error codes and connection errors, surface as one
			' Exception naming class and method, with the cause kept as InnerException.
			Throw (New Exception("clsVerwaltung_Durch_Berechtigung::Insert::Error occured.", ex))

		Finally
			' Finally runs on success and on failure, so a locally opened connection is never left
			' open and the command is always disposed.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmSqlCommand.Dispose()

		End Try


	End Function

	''' <summary>
	''' Overwrites every column of the row identified by the key with the current field values;
	''' fields left Null write NULL rather than keeping the stored value.
	''' </summary>
	Public Overrides Function Update() As Boolean

		Dim scmSqlCommand As New SqlCommand()
		scmSqlCommand.CommandText = "dbo." & "[pr_Verwaltung_Durch_Berechtigung_Update]"
		scmSqlCommand.CommandType = CommandType.StoredProcedure
		scmSqlCommand.Connection = m_scoMainConnection

		Try
			' The key is the only parameter marked non-nullable.
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_BerechtigungNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			scmSqlCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			scmSqlCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			scmSqlCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			If m_bMainConnectionIsCreatedLocal = True Then

				m_scoMainConnection.Open()

			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' A key that matches no row gives zero affected rows, which is not an error here
			' unless the procedure sets @iErrorCode.
			m_iRowsAffected = scmSqlCommand.ExecuteNonQuery()


  		m_iErrorCode = CType(CType(scmSqlCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

			If Not (Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
				Throw (New Exception("Stored Procedure 'pr_Verwaltung_Durch_Berechtigung_Update' reported the ErrorCode: " & Me.m_iErrorCode.ToString))
			End If

			return true

		Catch ex As Exception

			Throw (New Exception("clsVerwaltung_Durch_Berechtigung::Update::Error occured.", ex))

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmSqlCommand.Dispose()

		End Try


	End Function


	''' <summary>
	''' Only the key is sent; the fields keep their values after the row is removed.
	''' </summary>
	Public Overrides Function Delete() As Boolean

		Dim scmSqlCommand As New SqlCommand()
		scmSqlCommand.CommandText = "dbo." & "[pr_Verwaltung_Durch_Berechtigung_Delete]"
		scmSqlCommand.CommandType = CommandType.StoredProcedure
		scmSqlCommand.Connection = m_scoMainConnection

		Try
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_BerechtigungNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			If m_bMainConnectionIsCreatedLocal = True Then

				m_scoMainConnection.Open()

			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = scmSqlCommand.ExecuteNonQuery()


  		m_iErrorCode = CType(CType(scmSqlCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

			If Not (Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
				Throw (New Exception("Stored Procedure 'pr_Verwaltung_Durch_Berechtigung_Delete' reported the ErrorCode: " & Me.m_iErrorCode.ToString))
			End If

			return true

		Catch ex As Exception

			Throw (New Exception("clsVerwaltung_Durch_Berechtigung::Delete::Error occured.", ex))

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmSqlCommand.Dispose()

		End Try


	End Function

	''' <summary>
	''' Returns the raw result table and, when a row comes back, also loads its first row into the
	''' fields, so later Update calls start from the stored values.
	''' </summary>
	Public Overrides Function SelectOne() As datatable

		Dim scmSqlCommand As New SqlCommand()
		scmSqlCommand.CommandText = "dbo." & "[pr_Verwaltung_Durch_Berechtigung_SelectOne]"
		scmSqlCommand.CommandType = CommandType.StoredProcedure
		Dim dtb As New DataTable("Verwaltung_Durch_Berechtigung")
		' The adapter wraps the same command, so the parameters and transaction set below apply to
		' Fill.
		Dim dap As New SqlDataAdapter(scmSqlCommand)
		scmSqlCommand.Connection = m_scoMainConnection

		Try
			scmSqlCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Durch_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_BerechtigungNr))
			scmSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			If m_bMainConnectionIsCreatedLocal = True Then

				m_scoMainConnection.Open()

			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Output parameters are only readable after Fill has finished reading the result,
			' which is why @iErrorCode is fetched afterwards.
			dap.Fill(dtb)

  		m_iErrorCode = CType(CType(scmSqlCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

			If Not (Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
				Throw (New Exception("Stored Procedure 'pr_Verwaltung_Durch_Berechtigung_SelectOne' reported the ErrorCode: " & Me.m_iErrorCode.ToString))
			End If

			' With no rows the fields keep whatever they held before and an empty table is
			' returned; with several rows only the first is copied.
			If dtb.Rows.Count > 0 Then
				' The key column is converted without a DBNull check, unlike the other columns.
				Me.m_iVerwaltung_Durch_BerechtigungNr = CInt(dtb.Rows(0)("Verwaltung_Durch_BerechtigungNr"))
				' Each nullable column maps DBNull to the type's Null value; otherwise CInt
				' converts the value and it widens implicitly into the SqlInt32 field.
				If (dtb.Rows(0)("Verwaltung_DurchNr") Is System.DBNull.Value) Then
					Me.m_iVerwaltung_DurchNr = SqlInt32.Null
				Else
					Me.m_iVerwaltung_DurchNr = CInt(dtb.Rows(0)("Verwaltung_DurchNr"))
				End If
				If (dtb.Rows(0)("BerechtigungNr") Is System.DBNull.Value) Then
					Me.m_iBerechtigungNr = SqlInt32.Null
				Else
					Me.m_iBerechtigungNr = CInt(dtb.Rows(0)("BerechtigungNr"))
				End If
				If (dtb.Rows(0)("Beschreibung") Is System.DBNull.Value) Then
					Me.m_sBeschreibung = SqlString.Null
				Else
					Me.m_sBeschreibung = CStr(dtb.Rows(0)("Beschreibung"))
				End If
				If (dtb.Rows(0)("Sequenz") Is System.DBNull.Value) Then
					Me.m_iSequenz = SqlInt32.Null
				Else
					Me.m_iSequenz = CInt(dtb.Rows(0)("Sequenz"))
				End If
				If (dtb.Rows(0)("Aktiv") Is System.DBNull.Value) Then
					Me.m_bAktiv = SqlBoolean.Null
				Else
					' CBool on the bit column yields True or False, stored as SqlBoolean.
					Me.m_bAktiv = CBool(dtb.Rows(0)("Aktiv"))
				End If
				If (dtb.Rows(0)("Erstellt_am") Is System.DBNull.Value) Then
					Me.m_daErstellt_am = SqlDateTime.Null
				Else
					' CDate gives a Date, converted implicitly to SqlDateTime; the same pattern
					' follows for Mutiert_am.
					Me.m_daErstellt_am = CDate(dtb.Rows(0)("Erstellt_am"))
				End If
				If (dtb.Rows(0)("Mutiert_am") Is System.DBNull.Value) Then
					Me.m_daMutiert_am = SqlDateTime.Null
				Else
					Me.m_daMutiert_am = CDate(dtb.Rows(0)("Mutiert_am"))
				End If
				If (dtb.Rows(0)("Mutierer") Is System.DBNull.Value) Then
					Me.m_iMutierer = SqlInt32.Null
				Else
					Me.m_iMutierer = CInt(dtb.Rows(0)("Mutierer"))
				End If
				If (dtb.Rows(0)("Beziehungstypnr") Is System.DBNull.Value) Then
					Me.m_iBeziehungstypnr = SqlInt32.Null
				Else
					Me.m_iBeziehungstypnr = CInt(dtb.Rows(0)("Beziehungstypnr"))
				End If
			End If

			' The table is returned even though the fields are already loaded, so callers can use
			' either form.
			Return(dtb)

		Catch ex As Exception

			Throw (New Exception("clsVerwaltung_Durch_Berechtigung::SelectOne::Error occured.", ex))

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmSqlCommand.Dispose()
			dap.Dispose()

		End Try


	End Function

	Public Overrides Function SelectAll() As datatable

		Dim scmSqlCommand As New SqlCommand()
		scmSqlCommand.CommandText = "dbo." & "[pr_Verwaltung_Durch_Berechtigung_SelectAll]"
		scmSqlCommand.CommandType = CommandType.StoredProcedure
		Dim dtb As New DataTable("Verwaltung_Durch_Berechtigung")
		Dim dap As New SqlDataAdapter(scmSqlCommand)
		scmSqlCommand.Connection = m_scoMainConnection

		Try
			scmSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
			If m_bMainConnectionIsCreatedLocal = True Then

				m_scoMainConnection.Open()

			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					scmSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' As in SelectOne, the error code can only be read once Fill has consumed the result
			' set.
			dap.Fill(dtb)

  		m_iErrorCode = CType(CType(scmSqlCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

			If Not (Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
				Throw (New Exception("Stored Procedure 'pr_Verwaltung_Durch_Berechtigung_SelectAll' reported the ErrorCode: " & Me.m_iErrorCode.ToString))
			End If

			Return(dtb)

		Catch ex As Exception

			Throw (New Exception("clsVerwaltung_Durch_Berechtigung::SelectAll::Error occured.", ex))

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			scmSqlCommand.Dispose()
			dap.Dispose()

		End Try


	End Function

	''' <summary>
	''' Key property: its setter rejects Null with ArgumentOutOfRangeException, so a caller cannot
	''' clear the key before Update, Delete or SelectOne.
	''' </summary>
	Public Property iVerwaltung_Durch_BerechtigungNr() As SqlInt32
		Get
			Return m_iVerwaltung_Durch_BerechtigungNr
		End Get
		Set(ByVal Value As SqlInt32)
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iVerwaltung_Durch_BerechtigungNr", "iVerwaltung_Durch_BerechtigungNr can't be NULL")
			Else
				m_iVerwaltung_Durch_BerechtigungNr = Value
			End If
		End Set
	End Property

	''' <summary>
	''' This and the remaining properties store any value, Null included, without checks; a Null
	''' here is sent as SQL NULL by Insert and Update.
	''' </summary>
	Public Property iVerwaltung_DurchNr() As SqlInt32
		Get
			Return m_iVerwaltung_DurchNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iVerwaltung_DurchNr = Value
		End Set
	End Property

  Public Property iBerechtigungNr() As SqlInt32
		Get
			Return m_iBerechtigungNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iBerechtigungNr = Value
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

	Public Property iBeziehungstypnr() As SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iBeziehungstypnr = Value
		End Set
	End Property

End Class
