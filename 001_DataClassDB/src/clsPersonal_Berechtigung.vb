' Maps one row of the Personal_Berechtigung table to typed fields and moves it to and from the
' database through five stored procedures, one per method. Insert and Update send every field as a
' parameter, Delete and SelectOne send only the key, and SelectAll sends no row values. Insert
' writes the generated key back, and SelectOne copies the first returned row into the fields. Each
' method follows the same order: build the command, add parameters, open the connection or join
' the provider's pending transaction, execute, read @iErrorCode, and close only a connection this
' object created itself. An error code other than LLBLError.AllOk, and any other exception,
' reaches the caller wrapped in an exception that names the class and method.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

' ************************************************************************************************
' Business class clsPersonal_Berechtigung for table Personal_Berechtigung
' 
' Created : 2.11.2016
'
' Namespace:  _DataClass.DB
' Class:      clsPersonal_Berechtigung
' 
' Functions:  Insert | Insert statement for table Personal_Berechtigung
'             Update | Update statement for table Personal_Berechtigung
'             Delete | Delete statement for table Personal_Berechtigung
'          SelectOne | Select one statement for table Personal_Berechtigung
'          SelectAll | Select all statement for table Personal_Berechtigung
' ************************************************************************************************
''' <summary>
''' Data-access object for one Personal_Berechtigung row. Property values are sent to the stored
''' procedures, SelectOne loads them back from the row it reads, and any procedure result other than
''' error code 0 becomes an exception.
''' </summary>
Public Class clsPersonal_Berechtigung
  Inherits clsDBInteractionBase

	#Region "Member Variables"

	''' <summary>
	''' Every field uses a System.Data.SqlTypes type so it can hold a Null state; a field never
	''' assigned stays Null and is passed to the procedures as a database NULL.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iBeziehungstypnr As SqlInt32
	Private m_iMutierer As SqlInt32
	Private m_iPersonalNr As SqlInt32
	''' <summary>
	''' Row key: Insert fills it from the output parameter, and Update, Delete and SelectOne each
	''' require it.
	''' </summary>
	Private m_iPersonal_BerechtigungNr As SqlInt32
	Private m_iBerechtigungNr As SqlInt32
	Private m_iSequenz As SqlInt32
	''' <summary>
	''' Sent as VarChar with size 255, so a longer string is cut to 255 characters when Insert or
	''' Update passes it.
	''' </summary>
	Private m_sBeschreibung As SqlString

#End Region ' Member Variables

  ' ************************************************************************************************
  ' Sub New
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Sub New()
    ' NOP
  End Sub

#Region "CRUD Methods"

  ' ************************************************************************************************
  ' Insert
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Overrides Function Insert() As Boolean

    ' The command is created outside the Try so the Finally block can always dispose it; the
    ' connection and transaction state come from fields this class inherits rather than declares.
    Dim scmDBCommand As SqlCommand = New SqlCommand

    scmDBCommand.CommandText = "dbo.[pr_Personal_Berechtigung_Insert]"
    scmDBCommand.CommandType = CommandType.StoredProcedure

    scmDBCommand.Connection = m_scoMainConnection

    Try

			' CommandType.StoredProcedure binds these parameters by name, so each name must match
			' the procedure's parameter exactly; their order in the collection does not matter.
			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			scmDBCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			scmDBCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			scmDBCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			scmDBCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			scmDBCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			scmDBCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			' Declared Output, so the current field value is not sent; the procedure returns the
			' new row's key here, and Insert copies it into the field after execution.
			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonal_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_BerechtigungNr))
			' All five procedures report their status through this output parameter, and each
			' method treats any value other than LLBLError.AllOk as a failure.
			scmDBCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

      ' A connection created by this object is opened and closed around each call. A
      ' provider-owned connection is not opened here and is enlisted only when a transaction is
      ' pending, because SqlClient rejects a command without its Transaction set on a connection
      ' that has an active transaction.
      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending = True Then
          scmDBCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If
      
			' The affected-row count is stored but not checked here, so an Insert that adds no row
			' still returns True unless the procedure sets an error code.
			m_iRowsAffected = scmDBCommand.ExecuteNonQuery()
			
			' Output values exist only after execution. Converting a Null SqlInt32 to Integer
			' throws, so if the procedure leaves either output NULL, the Catch block wraps that
			' exception.
			m_iPersonal_BerechtigungNr = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iPersonal_BerechtigungNr").Value, SqlInt32), Integer))
			m_iErrorCode = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer))

      ' The key is copied before this test, so when the error code is not AllOk the field may
      ' already hold whatever key the procedure returned.
      If (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False) Then
        Throw New Exception("Stored Procedure 'pr_Personal_Berechtigung_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
      End If
      
			' True is the only value this method returns; every failure arrives as an exception
			' instead of False.
			Return True

    Catch ex As Exception

      ' Wraps both the error-code exception above and any SqlClient failure, so the real cause is
      ' in InnerException.
      Throw New Exception("clsPersonal_Berechtigung::Insert::Error occured.", ex)

    Finally

      ' Runs on success and on failure; a provider-owned connection is left open for the provider
      ' to manage.
      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Close()
      End If

      scmDBCommand.Dispose()

    End Try
    
  End Function

  ' ************************************************************************************************
  ' Update
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Overrides Function Update() As Boolean

    Dim scmDBCommand As SqlCommand = New SqlCommand

    scmDBCommand.CommandText = "dbo.[pr_Personal_Berechtigung_Update]"
    scmDBCommand.CommandType = CommandType.StoredProcedure

    scmDBCommand.Connection = m_scoMainConnection

    Try

			' The key is the only parameter marked non-nullable. It selects the row to change, and
			' the nine other fields overwrite its columns, with Null fields becoming NULL.
			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonal_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_BerechtigungNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			scmDBCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
			scmDBCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			scmDBCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			scmDBCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			scmDBCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			scmDBCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending = True Then
          scmDBCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If
      
			' An unknown key raises an exception only if the procedure sets an error code;
			' otherwise the zero row count is just recorded.
			m_iRowsAffected = scmDBCommand.ExecuteNonQuery()
			
			' This read must come after ExecuteNonQuery, because SqlClient fills output parameters
			' only once the call completes.
			m_iErrorCode = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer))

      If (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False) Then
        Throw New Exception("Stored Procedure 'pr_Personal_Berechtigung_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
      End If
      
			Return True

    Catch ex As Exception

      ' Same wrapping as in Insert; the message names Update so the failing operation shows in the
      ' outer exception.
      Throw New Exception("clsPersonal_Berechtigung::Update::Error occured.", ex)

    Finally

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Close()
      End If

      scmDBCommand.Dispose()

    End Try
    
  End Function

  ' ************************************************************************************************
  ' Delete
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Overrides Function Delete() As Boolean

    Dim scmDBCommand As SqlCommand = New SqlCommand

    scmDBCommand.CommandText = "dbo.[pr_Personal_Berechtigung_Delete]"
    scmDBCommand.CommandType = CommandType.StoredProcedure

    scmDBCommand.Connection = m_scoMainConnection

    Try

			' Only the key identifies the row; the other fields are neither sent nor cleared, so
			' the object still holds the deleted row's values afterwards.
			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonal_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_BerechtigungNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending = True Then
          scmDBCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If
      
			m_iRowsAffected = scmDBCommand.ExecuteNonQuery()
			
			m_iErrorCode = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer))

      If (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False) Then
        Throw New Exception("Stored Procedure 'pr_Personal_Berechtigung_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
      End If
      
			' Returns True even when no row matched, as long as the error code is AllOk; the
			' actual count is left in m_iRowsAffected.
			Return True

    Catch ex As Exception

      Throw New Exception("clsPersonal_Berechtigung::Delete::Error occured.", ex)

    Finally

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Close()
      End If

      scmDBCommand.Dispose()

    End Try
    
  End Function

  ' ************************************************************************************************
  ' SelectOne
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Overrides Function SelectOne() As DataTable

    ' Returns the filled table and, as a side effect, loads the first row into this object's
    ' fields.
    Dim scmDBCommand As SqlCommand = New SqlCommand
    Dim sdaDataAdapter As SqlDataAdapter
    Dim dtb As DataTable

    scmDBCommand.CommandText = "dbo.[pr_Personal_Berechtigung_SelectOne]"
    scmDBCommand.CommandType = CommandType.StoredProcedure

    dtb = New DataTable("Personal_Berechtigung")

    ' The adapter wraps this same command object, so the parameters and transaction set on it
    ' below also apply to Fill.
    sdaDataAdapter = New SqlDataAdapter(scmDBCommand)

    scmDBCommand.Connection = m_scoMainConnection

    Try

			scmDBCommand.Parameters.Add(New SqlParameter("@iPersonal_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_BerechtigungNr))
			scmDBCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending = True Then
          scmDBCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If
      
			' Fill leaves a connection in the state it found it. A locally created connection is
			' already open here and stays open until Finally; a closed provider connection is
			' opened and closed by Fill itself.
			sdaDataAdapter.Fill(dtb)
			
			' Fill has consumed and closed the result reader by this point, which is when
			' SqlClient sets output parameter values, so the error code is readable now.
			m_iErrorCode = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer))

      If (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False) Then
        Throw New Exception("Stored Procedure 'pr_Personal_Berechtigung_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
      End If
			
      ' With no matching row the table is empty and every field keeps its previous value, so
      ' callers must check the row count to tell a miss from a hit. If several rows come back,
      ' only the first is copied.
      If dtb.Rows.Count > 0 Then
        
				' The key column is read with CInt and no DBNull test, so a NULL key would throw
				' and be wrapped by the Catch.
				m_iPersonal_BerechtigungNr = CInt(dtb.Rows(0)("Personal_BerechtigungNr"))
				
				' Each nullable column is mapped to the field's Null state instead of being
				' converted, because CInt, CStr, CBool and CDate throw on DBNull.
				If dtb.Rows(0)("PersonalNr") Is DBNull.Value Then
					m_iPersonalNr = SqlInt32.Null
				Else
					m_iPersonalNr = CInt(dtb.Rows(0)("PersonalNr"))
				End If
				If dtb.Rows(0)("BerechtigungNr") Is DBNull.Value Then
					m_iBerechtigungNr = SqlInt32.Null
				Else
					m_iBerechtigungNr = CInt(dtb.Rows(0)("BerechtigungNr"))
				End If
				If dtb.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = SqlString.Null
				Else
					m_sBeschreibung = CStr(dtb.Rows(0)("Beschreibung"))
				End If
				If dtb.Rows(0)("Sequenz") Is DBNull.Value Then
					m_iSequenz = SqlInt32.Null
				Else
					m_iSequenz = CInt(dtb.Rows(0)("Sequenz"))
				End If
				If dtb.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv = SqlBoolean.Null
				Else
					m_bAktiv = CBool(dtb.Rows(0)("Aktiv"))
				End If
				If dtb.Rows(0)("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = SqlDateTime.Null
				Else
					' The Date converts implicitly to SqlDateTime, and that conversion throws for
					' a value outside the years 1753 to 9999.
					m_daErstellt_am = CDate(dtb.Rows(0)("Erstellt_am"))
				End If
				If dtb.Rows(0)("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = SqlDateTime.Null
				Else
					m_daMutiert_am = CDate(dtb.Rows(0)("Mutiert_am"))
				End If
				If dtb.Rows(0)("Mutierer") Is DBNull.Value Then
					m_iMutierer = SqlInt32.Null
				Else
					m_iMutierer = CInt(dtb.Rows(0)("Mutierer"))
				End If
				If dtb.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
					m_iBeziehungstypnr = SqlInt32.Null
				Else
					m_iBeziehungstypnr = CInt(dtb.Rows(0)("Beziehungstypnr"))
				End If
				
      End If

      ' The table is returned even though the fields are already loaded, so a caller can use
      ' either one.
      Return dtb

    Catch ex As Exception

      Throw New Exception("clsPersonal_Berechtigung::SelectOne::Error occured.", ex)

    Finally

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Close()
      End If

      scmDBCommand.Dispose()

      ' Both the command and the adapter are created before the Try, so neither is Nothing when
      ' disposed here.
      sdaDataAdapter.Dispose()

    End Try
    
  End Function

  ' ************************************************************************************************
  ' SelectAll
  ' 
  ' Created: 2.11.2016
  ' ************************************************************************************************
  Public Overrides Function SelectAll() As DataTable

    ' Returns every row the procedure yields as a table; unlike SelectOne, it leaves this object's
    ' fields untouched.
    Dim scmDBCommand As SqlCommand = New SqlCommand
    Dim sdaDataAdapter As SqlDataAdapter
    Dim dtb As DataTable

    scmDBCommand.CommandText = "dbo.[pr_Personal_Berechtigung_SelectAll]"
    scmDBCommand.CommandType = CommandType.StoredProcedure

    dtb = New DataTable("Personal_Berechtigung")

    sdaDataAdapter = New SqlDataAdapter(scmDBCommand)

    scmDBCommand.Connection = m_scoMainConnection

    Try

			' The status output is the only parameter, so no filter is sent and the procedure
			' decides which rows to return.
			scmDBCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending = True Then
          scmDBCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If
      
			sdaDataAdapter.Fill(dtb)
			
			m_iErrorCode = New SqlInt32(CType(CType(scmDBCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer))

      If (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) = False) Then
        Throw New Exception("Stored Procedure 'pr_Personal_Berechtigung_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
      End If
      
      ' An empty table is a valid result and is returned without error.
      Return dtb

    Catch ex As Exception

      Throw New Exception("clsPersonal_Berechtigung::SelectAll::Error occured.", ex)

    Finally

      If m_bMainConnectionIsCreatedLocal = True Then
        m_scoMainConnection.Close()
      End If

      scmDBCommand.Dispose()

      sdaDataAdapter.Dispose()

    End Try
    
  End Function

  #End Region ' CRUD Methods

#Region "Property Methods"

	''' <summary>
	''' The setter refuses Null with ArgumentOutOfRangeException, because Update, Delete and
	''' SelectOne pass this value as their non-nullable row selector. The field can still be Null
	''' before anything assigns it.
	''' </summary>
	Public Property iPersonal_BerechtigungNr() As SqlInt32
		Get
			Return m_iPersonal_BerechtigungNr
		End Get
		Set(ByVal Value As SqlInt32)
		 	If Value.IsNull = True Then
  			Throw New ArgumentOutOfRangeException("iPersonal_BerechtigungNr", "iPersonal_BerechtigungNr can't be NULL")
      End If
			m_iPersonal_BerechtigungNr = Value
		End Set
	End Property

	''' <summary>
	''' This setter and the ones below accept any value, including Null, which Insert and Update
	''' pass through as a database NULL.
	''' </summary>
	Public Property iPersonalNr() As SqlInt32
		Get
			Return m_iPersonalNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iPersonalNr = Value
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

	''' <summary>
	''' Insert and Update send this value exactly as stored; neither method fills in the current
	''' time.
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
	''' Sent unchanged by Insert and Update; nothing in this class sets it automatically.
	''' </summary>
	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

	''' <summary>
	''' As with the other plain properties, only the caller and SelectOne change this field.
	''' </summary>
	Public Property iBeziehungstypnr() As SqlInt32
		Get
			Return m_iBeziehungstypnr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iBeziehungstypnr = Value
		End Set
	End Property

#End Region ' Property Methods

End Class ' clsPersonal_Berechtigung
