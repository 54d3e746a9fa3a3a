' Maps one row of the FunktionStelle_Plattform table onto private SqlTypes fields and moves it to
' and from SQL Server through five stored procedures: insert, update, delete, select one and
' select all. Callers set the properties, then call a method, and each method builds a fresh
' SqlCommand over the inherited m_scoMainConnection, fills its parameters straight from the
' fields, runs it and reads back an @iErrorCode output that must equal LLBLError.AllOk. Insert
' writes the generated key back into m_iFunktionStelle_PlattformNr, which Update, Delete and
' SelectOne then use as their lookup key, and SelectOne copies the first returned row back into
' the fields. When the connection was created locally each call opens and closes it itself;
' otherwise the connection is not opened here and the command joins the connection provider's
' pending transaction if there is one. Any failure surfaces as a wrapping System.Exception, so a
' method that returns gives True or a table, never False.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Public Class clsFunktionStelle_Plattform
    Inherits clsDBInteractionBase

#Region "Private Member"

    ''' <summary>
    ''' The fields hold the column values of one row; SqlTypes are used so that each can be Null,
    ''' and a Null field reaches the stored procedures as a database NULL.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iBeziehungstypnr As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iFunktionStelleNr As SqlInt32
    ''' <summary>
    ''' Key of the row: Insert sets it from the procedure's output parameter and SelectOne
    ''' overwrites it from the result, while Update, Delete and SelectOne send it as the lookup key.
    ''' Its property setter refuses Null.
    ''' </summary>
    Private m_iFunktionStelle_PlattformNr As SqlInt32
    Private m_iPlattformNr As SqlInt32
    Private m_iSequenz As SqlInt32
    Private m_sBeschreibung As SqlString

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The connection fields used by the methods below are inherited from clsDBInteractionBase;
    ''' this constructor adds no setup of its own.
    ''' </summary>
    Public Sub New()

        MyBase.New()

    End Sub

#End Region

#Region "public Methods"

    ''' <summary>
    ''' Inserts a new row from the current field values and, on success, replaces
    ''' m_iFunktionStelle_PlattformNr with the key the procedure returns. It returns True or throws,
    ''' so callers must handle exceptions rather than test the result.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        ' create the command to run the stored procedure
        Dim sqlInsertCommand As New SqlCommand
        ' define command text
        sqlInsertCommand.CommandText = "dbo.[pr_FunktionStelle_Plattform_Insert]"
        ' define type of command
        sqlInsertCommand.CommandType = CommandType.StoredProcedure
        ' The command is bound to the shared main connection, so every method of this instance
        ' works over the same connection object.
        sqlInsertCommand.Connection = m_scoMainConnection


        ' Everything up to the return sits inside Try, so Finally closes a locally created
        ' connection and disposes the command even when parameter setup, execution or the
        ' error-code check fails.
        Try

            ' ----- Build Parameter List -----

            sqlInsertCommand.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            ' The nine input parameters mirror the data fields one to one and are all declared
            ' nullable; SqlClient binds stored procedure parameters by name, so the names must
            ' match the procedure's, not their order.
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            sqlInsertCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            ' @bAktiv uses SqlDbType.Bit, so a SqlBoolean True or False is stored as 1 or 0.
            sqlInsertCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            ' A SqlDateTime value already lies within the SQL Server datetime range of 1753 to
            ' 9999, which is the type these two date parameters declare.
            sqlInsertCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            sqlInsertCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' Output parameter that carries the generated key back; it is read right after
            ' ExecuteNonQuery.
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iFunktionStelle_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelle_PlattformNr))
            ' The procedure reports its own failures through @iErrorCode, which is compared with
            ' LLBLError.AllOk after the call in addition to any SqlException the call may raise.
            sqlInsertCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' ----| Connection |-------------------------------
            If (m_bMainConnectionIsCreatedLocal) Then
                ' A locally created connection is opened per call and closed in Finally, so the
                ' instance never holds it open between calls.
                m_scoMainConnection.Open()
            Else
                ' SqlClient refuses to run a command on a connection with a pending local
                ' transaction unless the command carries that transaction, so the provider's
                ' current transaction is attached whenever one is pending.
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    sqlInsertCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If


            ' The affected-row count is kept in the inherited m_iRowsAffected for callers; it is
            ' not compared here, so a count of zero does not by itself fail the insert.
            m_iRowsAffected = sqlInsertCommand.ExecuteNonQuery()

            ' The key is copied before the error code is checked, so after a reported error the
            ' field holds whatever the procedure put in the output parameter.
            m_iFunktionStelle_PlattformNr = New SqlInt32(CType(sqlInsertCommand.Parameters("@iFunktionStelle_PlattformNr").Value, SqlInt32))
            m_iErrorCode = New SqlInt32(CType(sqlInsertCommand.Parameters("@iErrorCode").Value, SqlInt32))
            ' Any code other than AllOk becomes an exception carrying the code; for example, a
            ' returned code of 5 gives a message ending in "reported the ErrorCode: 5".
            If (Not (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)))) Then
                Throw New System.Exception("Stored Procedure 'pr_FunktionStelle_Plattform_Insert' " & _
                                           "reported the ErrorCode: " & _
                                           m_iErrorCode.ToString())
            End If
            Return True

        Catch ex As System.Exception

            ' Every exception from the Try, including the error-code one thrown just above, is
            ' wrapped once more with the class and method name, and the original stays available
            ' as InnerException.
            Throw New System.Exception("clsFunktionStelle_Plattform::Insert::Error occured.", ex)

        Finally

            ' Only a connection this instance created is closed; a provider's connection stays
            ' open so further calls can share it and its transaction.
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If
            sqlInsertCommand.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes all current field values to the row whose key is m_iFunktionStelle_PlattformNr, so
    ''' the key must already be set by Insert, by SelectOne or through the property. It returns True
    ''' or throws.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        ' create the command to run the stored procedure
        Dim sqlUpdateCommand As New SqlCommand
        ' define command text
        sqlUpdateCommand.CommandText = "dbo.[pr_FunktionStelle_Plattform_Update]"
        ' define type of command
        sqlUpdateCommand.CommandType = CommandType.StoredProcedure
        sqlUpdateCommand.Connection = m_scoMainConnection

        Try

            ' ----- Build Parameter List -----

            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iFunktionStelle_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelle_PlattformNr))
            ' The key above is the only input declared non-nullable; the remaining inputs are the
            ' same nine data fields Insert sends, so a field left Null is passed as NULL.
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            ' Update has no key output; only the error code comes back.
            sqlUpdateCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' ----| Connection |-------------------------------
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    sqlUpdateCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The row count is recorded but not compared, so an update that matches no row still
            ' returns True unless the procedure sets an error code.
            m_iRowsAffected = sqlUpdateCommand.ExecuteNonQuery()

            m_iErrorCode = New SqlInt32(CType(sqlUpdateCommand.Parameters("@iErrorCode").Value, SqlInt32))
            If (Not (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)))) Then
                Throw New System.Exception("Stored Procedure 'pr_FunktionStelle_Plattform_Update' " & _
                                           "reported the ErrorCode: " & _
                                           m_iErrorCode.ToString())
            End If
            Return True

        Catch ex As System.Exception

            Throw New System.Exception("clsFunktionStelle_Plattform::Update::Error occured.", ex)

        Finally

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If
            sqlUpdateCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Deletes the row identified by m_iFunktionStelle_PlattformNr; no other field is sent, and the
    ''' fields keep their values after the delete.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        ' create the command to run the stored procedure
        Dim sqlDeleteCommand As New SqlCommand
        ' define command text
        sqlDeleteCommand.CommandText = "dbo.[pr_FunktionStelle_Plattform_Delete]"
        ' define type of command
        sqlDeleteCommand.CommandType = CommandType.StoredProcedure
        sqlDeleteCommand.Connection = m_scoMainConnection

        Try

            ' ----- Build Parameter List -----

            sqlDeleteCommand.Parameters.Add(New SqlParameter("@iFunktionStelle_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelle_PlattformNr))
            sqlDeleteCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' ----| Connection |-------------------------------
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    sqlDeleteCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            m_iRowsAffected = sqlDeleteCommand.ExecuteNonQuery()

            m_iErrorCode = New SqlInt32(CType(sqlDeleteCommand.Parameters("@iErrorCode").Value, SqlInt32))
            If (Not (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)))) Then
                Throw New System.Exception("Stored Procedure 'pr_FunktionStelle_Plattform_Delete' " & _
                                           "reported the ErrorCode: " & _
                                           m_iErrorCode.ToString())
            End If
            Return True

        Catch ex As System.Exception

            Throw New System.Exception("clsFunktionStelle_Plattform::Delete::Error occured.", ex)

        Finally

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If
            sqlDeleteCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Fetches the row for m_iFunktionStelle_PlattformNr into a new DataTable named
    ''' FunktionStelle_Plattform and also loads its first row into the fields; the table is returned
    ''' even when it is empty.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        ' create the command to select the record
        Dim sqlSelectCommand As New SqlCommand
        Dim tblData As New DataTable("FunktionStelle_Plattform")
        ' The adapter wraps this same command object, so the parameters, connection and
        ' transaction set below are what Fill executes.
        Dim sdaData As New SqlDataAdapter(sqlSelectCommand)

        ' define command text
        sqlSelectCommand.CommandText = "dbo.[pr_FunktionStelle_Plattform_SelectOne]"
        ' define type of command
        sqlSelectCommand.CommandType = CommandType.StoredProcedure
        sqlSelectCommand.Connection = m_scoMainConnection

        Try

            ' ----- Build Parameter List -----

            ' ----| Add Parameter |-----------------
            sqlSelectCommand.Parameters.Add(New SqlParameter("@iFunktionStelle_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelle_PlattformNr))
            sqlSelectCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' ----| Connection |-------------------------------
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    sqlSelectCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If


            ' fill the datatable
            sdaData.Fill(tblData)

            ' Output parameter values are only available once the result set has been fully read,
            ' which Fill has done by this point.
            m_iErrorCode = New SqlInt32(CType(sqlSelectCommand.Parameters("@iErrorCode").Value, SqlInt32))
            If (Not (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)))) Then
                Throw New System.Exception("Stored Procedure 'pr_FunktionStelle_Plattform_SelectOne' " & _
                                           "reported the ErrorCode: " & _
                                           m_iErrorCode.ToString())
            End If

            ' fill the member variables with the first row of the result 
            ' table if a result exists
            If tblData.Rows.Count > 0 Then

                ' With an empty result the fields keep their previous values, and with several
                ' rows only row 0 is used. The key column is converted directly, while each other
                ' column is checked for DBNull and mapped to the matching SqlTypes Null.
                m_iFunktionStelle_PlattformNr = New SqlInt32(CInt(tblData.Rows(0)("FunktionStelle_PlattformNr")))
                If (tblData.Rows(0)("FunktionStelleNr") Is DBNull.Value) Then
                    m_iFunktionStelleNr = SqlInt32.Null
                Else
                    m_iFunktionStelleNr = New SqlInt32(CInt(tblData.Rows(0)("FunktionStelleNr")))
                End If
                If (tblData.Rows(0)("PlattformNr") Is DBNull.Value) Then
                    m_iPlattformNr = SqlInt32.Null
                Else
                    m_iPlattformNr = New SqlInt32(CInt(tblData.Rows(0)("PlattformNr")))
                End If
                If (tblData.Rows(0)("Beschreibung") Is DBNull.Value) Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CStr(tblData.Rows(0)("Beschreibung")))
                End If
                If (tblData.Rows(0)("Sequenz") Is DBNull.Value) Then
                    m_iSequenz = SqlInt32.Null
                Else
                    m_iSequenz = New SqlInt32(CInt(tblData.Rows(0)("Sequenz")))
                End If
                If (tblData.Rows(0)("Aktiv") Is DBNull.Value) Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = New SqlBoolean(CBool(tblData.Rows(0)("Aktiv")))
                End If
                If (tblData.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlDateTime(CDate(tblData.Rows(0)("Erstellt_am")))
                End If
                If (tblData.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CDate(tblData.Rows(0)("Mutiert_am")))
                End If
                If (tblData.Rows(0)("Mutierer") Is DBNull.Value) Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CInt(tblData.Rows(0)("Mutierer")))
                End If
                If (tblData.Rows(0)("Beziehungstypnr") Is DBNull.Value) Then
                    m_iBeziehungstypnr = SqlInt32.Null
                Else
                    m_iBeziehungstypnr = New SqlInt32(CInt(tblData.Rows(0)("Beziehungstypnr")))
                End If
            End If
            ' Return happens inside Try, but Finally still runs and disposes the command and
            ' adapter; the filled DataTable does not depend on either of them.
            Return tblData

        Catch ex As System.Exception

            Throw New System.Exception("clsFunktionStelle_Plattform::SelectOne::Error occured.", ex)

        Finally
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If
            sqlSelectCommand.Dispose()
            sdaData.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns every row the SelectAll procedure yields as a new DataTable. Unlike SelectOne it
    ''' sends no key and leaves the data fields untouched, changing only the error code.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        ' create the command to select the record
        Dim sqlSelectCommand As New SqlCommand
        Dim tblData As New DataTable("FunktionStelle_Plattform")
        Dim sdaData As New SqlDataAdapter(sqlSelectCommand)

        ' define command text
        sqlSelectCommand.CommandText = "dbo.[pr_FunktionStelle_Plattform_SelectAll]"
        ' define type of command
        sqlSelectCommand.CommandType = CommandType.StoredProcedure
        sqlSelectCommand.Connection = m_scoMainConnection

        Try

            ' ----- Build Parameter List -----

            ' ----| Add Parameter |-----------------
            sqlSelectCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' ----| Connection |-------------------------------
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    sqlSelectCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If


            ' fill the datatable
            sdaData.Fill(tblData)

            ' The same error-code check as the other methods applies, after Fill has read all
            ' rows.
            m_iErrorCode = New SqlInt32(CType(sqlSelectCommand.Parameters("@iErrorCode").Value, SqlInt32))
            If (Not (m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)))) Then
                Throw New System.Exception("Stored Procedure 'pr_FunktionStelle_Plattform_SelectAll' " & _
                                           "reported the ErrorCode: " & _
                                           m_iErrorCode.ToString())
            End If

            Return tblData

        Catch ex As System.Exception

            Throw New System.Exception("clsFunktionStelle_Plattform::SelectAll::Error occured.", ex)

        Finally

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If
            sqlSelectCommand.Dispose()
            sdaData.Dispose()
        End Try

    End Function

#End Region


#Region "Properties"

    ''' <summary>
    ''' The setter throws ArgumentOutOfRangeException for Null, matching the non-nullable key
    ''' parameter that Update, Delete and SelectOne send.
    ''' </summary>
    Public Property iFunktionStelle_PlattformNr() As SqlInt32
        Get
            Return m_iFunktionStelle_PlattformNr
        End Get
        Set(ByVal Value As SqlInt32)
            If (Value.IsNull) Then
                Throw New ArgumentOutOfRangeException("iFunktionStelle_PlattformNr", "iFunktionStelle_PlattformNr " & _
                            "can't be NULL")
            Else
                m_iFunktionStelle_PlattformNr = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This and the remaining properties pass values straight through with no checks; Null is
    ''' accepted here and is also what SelectOne stores for NULL columns.
    ''' </summary>
    Public Property iFunktionStelleNr() As SqlInt32
        Get
            Return m_iFunktionStelleNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iFunktionStelleNr = Value
        End Set
    End Property
    Public Property iPlattformNr() As SqlInt32
        Get
            Return m_iPlattformNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iPlattformNr = Value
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
    ''' <summary>
    ''' The Null state here is distinct from False, so a row whose Aktiv column is NULL reads back
    ''' as SqlBoolean.Null rather than False.
    ''' </summary>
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

#End Region

End Class
