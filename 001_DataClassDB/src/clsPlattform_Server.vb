' Maps one row of the Plattform_Server table to an object and moves it to and from the database
' through the pr_Plattform_Server_* stored procedures. The private SqlTypes fields hold the column
' values and the public properties read and write them. Insert, Update and Delete send the fields
' as parameters and read back an error code. SelectOne copies the first returned row into the
' fields, while SelectAll only returns a table. iPlattform_ServerNr is the row key: Insert fills
' it, and Update, Delete and SelectOne need it set first.
Imports System.Data
Imports System.Data.SqlClient


Public Class clsPlattform_Server

    Inherits clsDBInteractionBase

#Region "Private attributes"
    ' ----------------------------------------------------------------------------
    Private m_bAktiv As SqlTypes.SqlBoolean
    ''' <summary>
    ''' Every field uses a SqlTypes type so that a NULL column can be held as IsNull instead of a
    ''' default such as 0 or Nothing. SelectOne writes these Null values, and the parameters send
    ''' them to the stored procedures as SQL NULL.
    ''' </summary>
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iBeziehungstypnr As SqlTypes.SqlInt32
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iPlattformNr As SqlTypes.SqlInt32
    ''' <summary>
    ''' Key of the row. Insert overwrites it with the value the procedure returns, and Update,
    ''' Delete and SelectOne pass it as their only identifying input.
    ''' </summary>
    Private m_iPlattform_ServerNr As SqlTypes.SqlInt32
    Private m_iServerNr As SqlTypes.SqlInt32
    Private m_iSequenz As SqlTypes.SqlInt32
    Private m_sBeschreibung As SqlTypes.SqlString
#End Region

#Region "Public methods"
    ' ----------------------------------------------------------------------------

    Public Overrides Function Insert() As Boolean

        ' The command is created before the Try block so that the Finally block can always dispose
        ' it, even when adding parameters or executing fails.
        Dim acmdMyCommand As SqlClient.SqlCommand

        acmdMyCommand = New SqlClient.SqlCommand()
        acmdMyCommand.CommandText = "dbo.[pr_Plattform_Server_Insert]"
        acmdMyCommand.CommandType = CommandType.StoredProcedure
        acmdMyCommand.Connection = m_scoMainConnection

        Try
            ' The SqlParameter arguments are, in order: name, type, size, direction, nullable
            ' flag, precision, scale, source column and row version. The last two only matter when
            ' a DataAdapter maps DataRow values; here each value is taken directly from the
            ' matching field.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
            ' The size of 255 caps the text sent for a variable-length type, so a longer
            ' sBeschreibung is cut to its first 255 characters rather than rejected here.
            acmdMyCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            acmdMyCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            acmdMyCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            acmdMyCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattform_ServerNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_ServerNr))
            ' The procedure reports its outcome through this output parameter rather than through
            ' the row count.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' When this object owns its connection, it opens and closes it around each call.
            ' Otherwise the connection's state belongs to the provider and is left untouched.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Use the shared Transaction as a local Connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' SqlClient refuses to run a command on a connection with a pending local
                    ' transaction unless the command's Transaction is set, so the command joins
                    ' the provider's current transaction. With no transaction pending, the command
                    ' runs on its own.
                    acmdMyCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Output parameter values can be read once ExecuteNonQuery returns. The row count is
            ' kept in m_iRowsAffected, but the return value does not depend on it.
            m_iRowsAffected = acmdMyCommand.ExecuteNonQuery()

            ' After a successful Insert, iPlattform_ServerNr holds the new key, so Update, Delete
            ' or SelectOne can follow on the same object without setting it.
            Me.m_iPlattform_ServerNr = CType(acmdMyCommand.Parameters.Item("@iPlattform_ServerNr").Value, SqlTypes.SqlInt32)
            Me.m_iErrorCode = CType(acmdMyCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32)


            ' The exception thrown here is caught by the Catch below and wrapped, so a non-zero
            ' code reaches the caller as the inner exception. The method never returns False: it
            ' returns True or throws.
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then 'ErrorCode must be 0 for no Error.
                Throw New System.Exception("Stored Procedure 'pr_Plattform_Server_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)
            End If

            'Selected Row in the DB would also return 1, so we do not need to check, if the Update was successful.
            Return True

        Catch ex As Exception
            ' Every failure is re-thrown as one exception naming class and method, with the
            ' original exception as InnerException, including SQL errors and the error-code
            ' exception above.
            Throw New System.Exception("clsPlattform_Server::Insert::Error occured.", ex)

        Finally
            ' The connection is closed only when it was opened here. A shared connection stays
            ' open for the provider and for other objects using its transaction.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            ' The command is disposed on every path; the connection is only closed, so the object
            ' can run further calls afterwards.
            acmdMyCommand.Dispose()
        End Try
    End Function


    ' ----------------------------------------------------------------------------

    Public Overrides Function Update() As Boolean

        Dim acmdMyCommand As SqlClient.SqlCommand

        acmdMyCommand = New SqlClient.SqlCommand()
        acmdMyCommand.CommandText = "dbo.[pr_Plattform_Server_Update]"
        acmdMyCommand.CommandType = CommandType.StoredProcedure
        acmdMyCommand.Connection = m_scoMainConnection

        Try
            ' The key is passed as a non-nullable input, and the procedure uses it to find the row
            ' to change. All other fields are sent as they stand, so a field never loaded or set
            ' is sent as NULL and overwrites the column.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattform_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_ServerNr))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
            acmdMyCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            acmdMyCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            acmdMyCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            acmdMyCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            acmdMyCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' Update declares no output for the key, because the key is an input here and does not
            ' change.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Use the shared Transaction as a local Connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    acmdMyCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Success is judged only by the returned error code below. An Update whose key matches
            ' no row is not detected through m_iRowsAffected here.
            m_iRowsAffected = acmdMyCommand.ExecuteNonQuery()

            Me.m_iErrorCode = CType(acmdMyCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32)


            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then 'ErrorCode must be 0 for no Error.
                Throw New System.Exception("Stored Procedure 'pr_Plattform_Server_Update' reported the ErrorCode: " + m_iErrorCode.ToString)
            End If

            'Selected Row in the DB would also return 1, so we do not need to check, if the Update was successful.
            Return True

        Catch ex As Exception
            ' Same wrapping as in Insert: the caller receives one exception naming Update, with
            ' the cause as InnerException.
            Throw New System.Exception("clsPlattform_Server::Update::Error occured.", ex)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            acmdMyCommand.Dispose()
        End Try
    End Function


    ' ----------------------------------------------------------------------------

    Public Overrides Function Delete() As Boolean

        Dim acmdMyCommand As SqlClient.SqlCommand

        acmdMyCommand = New SqlClient.SqlCommand()
        acmdMyCommand.CommandText = "dbo.[pr_Plattform_Server_Delete]"
        acmdMyCommand.CommandType = CommandType.StoredProcedure
        acmdMyCommand.Connection = m_scoMainConnection

        Try
            ' Delete sends only the key, so only iPlattform_ServerNr needs to be set beforehand.
            ' The other fields stay in memory unchanged after the row is removed.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattform_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_ServerNr))

            acmdMyCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Use the shared Transaction as a local Connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    acmdMyCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in Update, the number of deleted rows is stored but not checked.
            m_iRowsAffected = acmdMyCommand.ExecuteNonQuery()

            Me.m_iErrorCode = CType(acmdMyCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32)


            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then 'ErrorCode must be 0 for no Error.
                Throw New System.Exception("Stored Procedure 'pr_Plattform_Server_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)
            End If

            'Selected Row in the DB would also return 1, so we do not need to check, if the Update was successful.
            Return True

        Catch ex As Exception
            ' Errors from the stored procedure or from the error-code check leave through this
            ' single wrapping exception.
            Throw New System.Exception("clsPlattform_Server::Delete::Error occured.", ex)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            acmdMyCommand.Dispose()
        End Try
    End Function


    ' ----------------------------------------------------------------------------

    Public Overrides Function SelectOne() As DataTable

        Dim acmdMyCommand As SqlClient.SqlCommand
        Dim adtMyDataTable As DataTable
        Dim adapMyDataAdapter As SqlClient.SqlDataAdapter


        acmdMyCommand = New SqlClient.SqlCommand()
        acmdMyCommand.CommandText = "dbo.[pr_Plattform_Server_SelectOne]"
        acmdMyCommand.CommandType = Data.CommandType.StoredProcedure

        adtMyDataTable = New DataTable("Plattform_Server")
        ' The adapter uses the command as its SelectCommand, so parameters and the transaction
        ' added to the command later still apply when Fill runs.
        adapMyDataAdapter = New SqlClient.SqlDataAdapter(acmdMyCommand)

        acmdMyCommand.Connection = m_scoMainConnection

        Try
            ' SelectOne reads the row identified by the current key. Set iPlattform_ServerNr
            ' before calling it.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iPlattform_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_ServerNr))

            acmdMyCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Use the shared Transaction as a local Connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    acmdMyCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill leaves an already open connection open. If a shared connection is closed, Fill
            ' opens it and closes it again itself. Output parameters become readable only after
            ' Fill has closed its reader, which is why the error code is read afterwards.
            adapMyDataAdapter.Fill(adtMyDataTable)

            ' The error code is checked before any field is touched, so on failure the object
            ' keeps its previous values.
            Me.m_iErrorCode = CType(acmdMyCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32)


            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then 'ErrorCode must be 0 for no Error.
                Throw New System.Exception("Stored Procedure 'pr_Plattform_Server_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
            End If

            ' With no matching row, the fields stay as they were and an empty table is returned.
            ' Callers must check the row count to tell a missing row from a loaded one.
            If adtMyDataTable.Rows.Count > 0 Then
                ' The key column is cast without a DBNull check, unlike every column below. CType
                ' to Integer then widens implicitly into SqlInt32.
                Me.m_iPlattform_ServerNr = CType(adtMyDataTable.Rows(0)("Plattform_ServerNr"), Integer)

                ' Each nullable column maps DBNull to the SqlTypes Null value. For example, if
                ' Sequenz is NULL in the row, m_iSequenz becomes SqlInt32.Null and iSequenz.IsNull
                ' is True, rather than 0.
                If adtMyDataTable.Rows(0)("PlattformNr") Is System.DBNull.Value Then
                    Me.m_iPlattformNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    Me.m_iPlattformNr = CType(adtMyDataTable.Rows(0)("PlattformNr"), Integer)
                End If

                If adtMyDataTable.Rows(0)("ServerNr") Is System.DBNull.Value Then
                    Me.m_iServerNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    Me.m_iServerNr = CType(adtMyDataTable.Rows(0)("ServerNr"), Integer)
                End If

                If adtMyDataTable.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    Me.m_sBeschreibung = System.Data.SqlTypes.SqlString.Null
                Else
                    Me.m_sBeschreibung = CType(adtMyDataTable.Rows(0)("Beschreibung"), String)
                End If

                If adtMyDataTable.Rows(0)("Sequenz") Is System.DBNull.Value Then
                    Me.m_iSequenz = System.Data.SqlTypes.SqlInt32.Null
                Else
                    Me.m_iSequenz = CType(adtMyDataTable.Rows(0)("Sequenz"), Integer)
                End If

                If adtMyDataTable.Rows(0)("Aktiv") Is System.DBNull.Value Then
                    Me.m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                Else
                    ' A bit column arrives as Boolean and is widened implicitly into SqlBoolean.
                    Me.m_bAktiv = CType(adtMyDataTable.Rows(0)("Aktiv"), Boolean)
                End If

                If adtMyDataTable.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    Me.m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    ' A Date is converted implicitly into SqlDateTime. Values the database returns
                    ' fit, but a Date outside the SqlDateTime range would throw on conversion.
                    Me.m_daErstellt_am = CType(adtMyDataTable.Rows(0)("Erstellt_am"), Date)
                End If

                If adtMyDataTable.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    Me.m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = CType(adtMyDataTable.Rows(0)("Mutiert_am"), Date)
                End If

                If adtMyDataTable.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    Me.m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                Else
                    Me.m_iMutierer = CType(adtMyDataTable.Rows(0)("Mutierer"), Integer)
                End If

                If adtMyDataTable.Rows(0)("Beziehungstypnr") Is System.DBNull.Value Then
                    Me.m_iBeziehungstypnr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    Me.m_iBeziehungstypnr = CType(adtMyDataTable.Rows(0)("Beziehungstypnr"), Integer)
                End If

            End If

            ' The same row is both copied into the fields and returned in the table, so callers
            ' can use either.
            Return adtMyDataTable

        Catch ex As Exception
            ' The message names SelectOne; the cause is kept as InnerException.
            Throw New System.Exception("clsPlattform_Server::SelectOne::Error occured.", ex)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            acmdMyCommand.Dispose()
            ' The adapter is disposed along with the command. The returned DataTable stays usable,
            ' because it holds the data in memory.
            adapMyDataAdapter.Dispose()
        End Try
    End Function


    ' ----------------------------------------------------------------------------

    Public Overrides Function SelectAll() As DataTable

        Dim acmdMyCommand As SqlClient.SqlCommand
        Dim adtMyDataTable As DataTable
        Dim adapMyDataAdapter As SqlClient.SqlDataAdapter


        acmdMyCommand = New SqlClient.SqlCommand()
        ' SelectAll reads every row the procedure returns, and no key or other field is needed
        ' beforehand.
        acmdMyCommand.CommandText = "dbo.[pr_Plattform_Server_SelectAll]"
        acmdMyCommand.CommandType = Data.CommandType.StoredProcedure

        ' The table gets the same name as in SelectOne, so callers see one table shape from both
        ' methods.
        adtMyDataTable = New DataTable("Plattform_Server")
        adapMyDataAdapter = New SqlClient.SqlDataAdapter(acmdMyCommand)

        acmdMyCommand.Connection = m_scoMainConnection

        Try

            ' The error code is the only parameter, since the procedure takes no filter input.
            acmdMyCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Use the shared Transaction as a local Connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    acmdMyCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill adds one DataRow per returned row. An empty result gives an empty table, not an
            ' error.
            adapMyDataAdapter.Fill(adtMyDataTable)

            Me.m_iErrorCode = CType(acmdMyCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32)


            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk)) Then 'ErrorCode must be 0 for no Error.
                Throw New System.Exception("Stored Procedure 'pr_Plattform_Server_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
            End If


            ' Unlike SelectOne, SelectAll leaves the fields of this object untouched.
            Return adtMyDataTable

        Catch ex As Exception
            Throw New System.Exception("clsPlattform_Server::SelectAll::Error occured.", ex)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            acmdMyCommand.Dispose()
            adapMyDataAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "Public properties"
    ' ----------------------------------------------------------------------------


    Public Property iPlattform_ServerNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iPlattform_ServerNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            ' Only the key refuses Null, because Update, Delete and SelectOne send it as a
            ' non-nullable parameter. Assigning SqlInt32.Null throws ArgumentOutOfRangeException
            ' and keeps the old key.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iPlattform_ServerNr", "iPlattform_ServerNr can't be NULL")
            Else
                m_iPlattform_ServerNr = Value
            End If
        End Set
    End Property


    Public Property iPlattformNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iPlattformNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            ' The other setters accept Null without checks. A Null value is sent as SQL NULL by
            ' the next Insert or Update.
            m_iPlattformNr = Value
        End Set
    End Property


    Public Property iServerNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iServerNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            m_iServerNr = Value
        End Set
    End Property


    ''' <summary>
    ''' Values longer than 255 characters are accepted here but truncated when Insert or Update
    ''' sends them.
    ''' </summary>
    Public Property sBeschreibung() As System.Data.SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
    End Property


    Public Property iSequenz() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iSequenz
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            m_iSequenz = Value
        End Set
    End Property


    ''' <summary>
    ''' A Null SqlBoolean is stored as is, and it is distinct from False when it reaches the
    ''' database.
    ''' </summary>
    Public Property bAktiv() As System.Data.SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property


    Public Property daErstellt_am() As System.Data.SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlDateTime)
            ' A Null SqlDateTime is sent to Insert and Update as SQL NULL. Any time value is left
            ' exactly as the caller supplied it.
            m_daErstellt_am = Value
        End Set
    End Property


    Public Property daMutiert_am() As System.Data.SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property


    Public Property iMutierer() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            ' Set this before Insert or Update, because both send iMutierer with every call.
            m_iMutierer = Value
        End Set
    End Property


    Public Property iBeziehungstypnr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iBeziehungstypnr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            ' Last of the nullable properties. A value loaded by SelectOne and left unchanged is
            ' written back as is by the next Update.
            m_iBeziehungstypnr = Value
        End Set
    End Property

#End Region

End Class
