' Maps one row of the Berechtigung_Plattform table to an object and moves it to and from SQL
' Server through five stored procedures, one each for Insert, Update, Delete, SelectOne and
' SelectAll. The private SqlTypes fields are the shared state. Insert and Update send them as
' parameters, SelectOne refills them from the first returned row, and Insert writes the newly
' generated key back into m_iBerechtigung_PlattformNr. Each of the five database methods follows
' the same sequence: build a SqlCommand on the base class connection and add its parameters. It
' then opens that connection if the object owns it, or joins the provider's pending transaction
' otherwise. Finally it executes, reads @iErrorCode and throws unless the code equals
' LLBLError.AllOk. Update, Delete and SelectOne therefore need the key field set first, either by
' Insert, by SelectOne or through the iBerechtigung_PlattformNr property.
Imports system.Data.SqlClient

Public Class clsBerechtigung_Plattform
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' Column values for one row, held as SqlTypes so a field can be Null apart from any real
    ''' value; a field that is never assigned or loaded stays Null and is sent to the procedures as
    ''' NULL.
    ''' </summary>
    Private m_bAktiv As System.Data.SqlTypes.SqlBoolean
    Private m_daErstellt_am As System.Data.SqlTypes.SqlDateTime
    Private m_daMutiert_am As System.Data.SqlTypes.SqlDateTime
    Private m_iBeziehungstypnr As System.Data.SqlTypes.SqlInt32
    Private m_iMutierer As System.Data.SqlTypes.SqlInt32
    Private m_iBerechtigungNr As System.Data.SqlTypes.SqlInt32
    ''' <summary>
    ''' Key of the row: Insert fills it from the procedure's output parameter, while Update, Delete
    ''' and SelectOne send it as their only row selector.
    ''' </summary>
    Private m_iBerechtigung_PlattformNr As System.Data.SqlTypes.SqlInt32
    Private m_iPlattformNr As System.Data.SqlTypes.SqlInt32
    Private m_iSequenz As System.Data.SqlTypes.SqlInt32
    Private m_sBeschreibung As System.Data.SqlTypes.SqlString

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sends all nine data fields to pr_Berechtigung_Plattform_Insert and, on success, stores the
    ''' key the procedure generates in m_iBerechtigung_PlattformNr. It returns True or throws; there
    ''' is no path that returns False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        ' Created before the Try so the Finally block can dispose it on success and on failure
        ' alike.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        ' Use base class' connection object
        cmdToExecute.CommandText = "dbo.[pr_Berechtigung_Plattform_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = Me.m_scoMainConnection

        ' Parameter names and types must match the procedure's signature. The constructor
        ' arguments after the name are type, size, direction, nullability, precision, scale,
        ' source column, row version and value. Source column and row version only matter when a
        ' data adapter maps rows, so here the value always comes from the field.
        Try
            ' Setup the commands parameters.
            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigungNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigungNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iPlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iPlattformNr))

            ' VarChar with size 255; SqlClient cuts a longer input value down to the parameter
            ' size instead of raising an error.
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", _
                SqlDbType.VarChar, _
                255, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_sBeschreibung))

            cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iSequenz))

            ' Carries m_bAktiv as a bit; a Null SqlBoolean reaches the server as NULL, not as
            ' False.
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", _
                SqlDbType.Bit, _
                1, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_bAktiv))

            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", _
                SqlDbType.DateTime, _
                8, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_daErstellt_am))

            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", _
                SqlDbType.DateTime, _
                8, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_daMutiert_am))

            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iMutierer))

            cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBeziehungstypnr))

            ' Output direction, so the field value given here is not sent; after execution this
            ' parameter holds the key assigned by the procedure.
            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigung_PlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigung_PlattformNr))

            ' Every procedure reports its status through this output parameter; the current
            ' m_iErrorCode is not sent because the direction is Output.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iErrorCode))

            'Check if an own connection was created
            If m_bMainConnectionIsCreatedLocal Then
                ' When the object created its own connection it opens it here and closes it in
                ' Finally, so each call stands alone. Otherwise the connection belongs to the
                ' provider and is neither opened nor closed here, so it must already be open
                ' before Insert is called.
                Me.m_scoMainConnection.Open()
            Else
                'Add this command to an active transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' SqlClient refuses to run a command on a connection with a pending local
                    ' transaction unless the command is enlisted in it, so the provider's current
                    ' transaction is attached here.
                    cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The affected row count goes into the base class field m_iRowsAffected but is not
            ' checked; success is judged by @iErrorCode alone.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            ' Output values are only available after ExecuteNonQuery returns; the new key
            ' overwrites whatever m_iBerechtigung_PlattformNr held before.
            m_iBerechtigung_PlattformNr = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iBerechtigung_PlattformNr").Value, System.Data.SqlTypes.SqlInt32))
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))

            ' Any code other than LLBLError.AllOk counts as failure, whatever the row count. For
            ' example, a returned code of 3 produces a message ending in "ErrorCode: 3".
            If m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)) = False Then
                Throw New Exception("Stored Procedure 'pr_Berechtigung_Plattform_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Reached only when the error code equals AllOk.
            Return True

        Catch ex As Exception
            ' Every failure is wrapped in a new Exception naming class and method, including the
            ' error-code exception thrown just above. Callers therefore find the original cause in
            ' InnerException.
            Throw New Exception("clsBerechtigung_Plattform::Insert::Error occured.", ex)
        Finally
            ' Closing only a locally created connection leaves a provider-owned connection, and
            ' its transaction, open for the caller's next commands.
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sends the key plus all nine data fields to pr_Berechtigung_Plattform_Update. The procedure
    ''' receives the whole in-memory row, not only changed values, and fields never set or loaded on
    ''' this instance go as NULL. Returns True or throws.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        ' Use base class' connection object
        cmdToExecute.CommandText = "dbo.[pr_Berechtigung_Plattform_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = Me.m_scoMainConnection

        ' The key is declared not nullable, unlike the data fields, since it selects the row to
        ' change; the property setter already refuses Null for it.
        Try
            ' Setup the commands parameters.
            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigung_PlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                False, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigung_PlattformNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigungNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigungNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iPlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iPlattformNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", _
                SqlDbType.VarChar, _
                255, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_sBeschreibung))

            cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iSequenz))

            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", _
                SqlDbType.Bit, _
                1, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_bAktiv))

            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", _
                SqlDbType.DateTime, _
                8, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_daErstellt_am))

            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", _
                SqlDbType.DateTime, _
                8, _
                ParameterDirection.Input, _
                True, _
                0, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_daMutiert_am))

            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iMutierer))

            cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBeziehungstypnr))

            ' Update has no output besides the error code; the key and data fields in memory stay
            ' exactly as they were sent.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iErrorCode))

            'Check if an own connection was created
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                'Add this command to an active transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in Insert, a zero row count is recorded but raises no error; only a non-AllOk
            ' error code does.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))

            If m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)) = False Then
                Throw New Exception("Stored Procedure 'pr_Berechtigung_Plattform_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("clsBerechtigung_Plattform::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Removes the row identified by m_iBerechtigung_PlattformNr via
    ''' pr_Berechtigung_Plattform_Delete. Only the key and the error code are passed, and every
    ''' field in memory, the key included, keeps its value afterwards.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        ' Use base class' connection object
        cmdToExecute.CommandText = "dbo.[pr_Berechtigung_Plattform_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = Me.m_scoMainConnection

        Try
            ' Setup the commands parameters.
            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigung_PlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                False, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigung_PlattformNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iErrorCode))

            'Check if an own connection was created
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                'Add this command to an active transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Inside a provider transaction the delete becomes final only when that transaction
            ' commits, because the command was enlisted above.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))

            If m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)) = False Then
                Throw New Exception("Stored Procedure 'pr_Berechtigung_Plattform_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("clsBerechtigung_Plattform::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row with key m_iBerechtigung_PlattformNr, copies its first row into the fields
    ''' and also returns the filled DataTable. With no matching row the fields keep their previous
    ''' values and an empty table named Berechtigung_Plattform is returned.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand
        Dim dt As DataTable = New DataTable("Berechtigung_Plattform")
        ' The adapter wraps this same command, so the parameters, connection and transaction set
        ' below all apply when Fill runs.
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

        ' Use base class' connection object
        cmdToExecute.CommandText = "dbo.[pr_Berechtigung_Plattform_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = Me.m_scoMainConnection

        ' Only the key selects the row, so it has to be set before calling.
        Try
            ' Setup the commands parameters.
            cmdToExecute.Parameters.Add(New SqlParameter("@iBerechtigung_PlattformNr", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Input, _
                False, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iBerechtigung_PlattformNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iErrorCode))

            'Check if an own connection was created
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                'Add this command to an active transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill runs the procedure and loads its result set; a connection that is already open
            ' stays open afterwards, so the open and close steps above and in Finally remain in
            ' charge of it.
            adapter.Fill(dt)

            ' Read after Fill because output parameter values are only set once the result set has
            ' been fully consumed.
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))

            If m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)) = False Then
                Throw New Exception("Stored Procedure 'pr_Berechtigung_Plattform_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only the first row is copied into the fields; any further rows are present only in
            ' the returned table.
            If dt.Rows.Count > 0 Then

                ' The key column is converted with CInt directly; every other column below is
                ' checked for DBNull first.
                m_iBerechtigung_PlattformNr = CInt(dt.Rows(0).Item("Berechtigung_PlattformNr"))

                ' Rule for the remaining columns: DBNull becomes the matching SqlTypes Null, and
                ' any other value is converted with CInt, CStr, CBool or CDate and then implicitly
                ' wrapped in the field's SqlType.
                If (dt.Rows(0).Item("BerechtigungNr") Is System.DBNull.Value) Then
                    m_iBerechtigungNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iBerechtigungNr = CInt(dt.Rows(0).Item("BerechtigungNr"))
                End If

                If (dt.Rows(0).Item("PlattformNr") Is System.DBNull.Value) Then
                    m_iPlattformNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iPlattformNr = CInt(dt.Rows(0).Item("PlattformNr"))
                End If

                If (dt.Rows(0).Item("Beschreibung") Is System.DBNull.Value) Then
                    m_sBeschreibung = System.Data.SqlTypes.SqlString.Null
                Else
                    m_sBeschreibung = CStr(dt.Rows(0).Item("Beschreibung"))
                End If

                ' Example: a row with Sequenz = DBNull leaves iSequenz.IsNull True, so a later
                ' Update on this instance sends @iSequenz as NULL rather than 0.
                If (dt.Rows(0).Item("Sequenz") Is System.DBNull.Value) Then
                    m_iSequenz = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iSequenz = CInt(dt.Rows(0).Item("Sequenz"))
                End If

                ' CBool maps the bit column so that 1 becomes True and 0 becomes False before it
                ' is wrapped in SqlBoolean.
                If (dt.Rows(0).Item("Aktiv") Is System.DBNull.Value) Then
                    m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                Else
                    m_bAktiv = CBool(dt.Rows(0).Item("Aktiv"))
                End If

                If (dt.Rows(0).Item("Erstellt_am") Is System.DBNull.Value) Then
                    m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    m_daErstellt_am = CDate(dt.Rows(0).Item("Erstellt_am"))
                End If

                If (dt.Rows(0).Item("Mutiert_am") Is System.DBNull.Value) Then
                    m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = CDate(dt.Rows(0).Item("Mutiert_am"))
                End If

                If (dt.Rows(0).Item("Mutierer") Is System.DBNull.Value) Then
                    m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = CInt(dt.Rows(0).Item("Mutierer"))
                End If

                If (dt.Rows(0).Item("Beziehungstypnr") Is System.DBNull.Value) Then
                    m_iBeziehungstypnr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iBeziehungstypnr = CInt(dt.Rows(0).Item("Beziehungstypnr"))
                End If

            End If

            ' Returned even when empty. Callers test Rows.Count to tell whether the key was found,
            ' because unchanged fields look the same as freshly loaded ones.
            Return dt

        Catch ex As Exception
            Throw New Exception("clsBerechtigung_Plattform::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            ' Disposing the adapter and command leaves the returned DataTable usable, since a
            ' filled DataTable is disconnected from both.
            adapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns every row yielded by pr_Berechtigung_Plattform_SelectAll as a DataTable. Apart from
    ''' m_iErrorCode no field of this object changes, so it can be called on an instance without
    ''' disturbing its loaded row.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand
        Dim dt As DataTable = New DataTable("Berechtigung_Plattform")
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

        ' Use base class' connection object
        cmdToExecute.CommandText = "dbo.[pr_Berechtigung_Plattform_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = Me.m_scoMainConnection

        Try
            ' Setup the commands parameters.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", _
                SqlDbType.Int, _
                4, _
                ParameterDirection.Output, _
                True, _
                10, _
                0, _
                "", _
                DataRowVersion.Proposed, _
                m_iErrorCode))

            'Check if an own connection was created
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                'Add this command to an active transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The whole table is filled before the error code is checked; on a non-AllOk code the
            ' table is dropped and the wrapped exception is thrown instead.
            adapter.Fill(dt)

            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))

            If m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)) = False Then
                Throw New Exception("Stored Procedure 'pr_Berechtigung_Plattform_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return dt

        Catch ex As Exception
            Throw New Exception("clsBerechtigung_Plattform::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The setter throws ArgumentOutOfRangeException for Null, so a Null key cannot be assigned
    ''' here. The field can still be Null when it was never set, loaded or filled by Insert.
    ''' </summary>
    Public Property iBerechtigung_PlattformNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iBerechtigung_PlattformNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iBerechtigung_PlattformNr", "iBerechtigung_PlattformNr can't be NULL")
            Else
                m_iBerechtigung_PlattformNr = Value
            End If

        End Set
    End Property
    ''' <summary>
    ''' This and the properties below pass values through without any check, Null included; limits
    ''' are applied only by the parameter definitions and the stored procedures.
    ''' </summary>
    Public Property iBerechtigungNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iBerechtigungNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)

            m_iBerechtigungNr = Value

        End Set
    End Property
    Public Property iPlattformNr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iPlattformNr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)

            m_iPlattformNr = Value

        End Set
    End Property
    ''' <summary>
    ''' A value longer than 255 characters is accepted here and only cut down when sent as the
    ''' VarChar parameter of size 255.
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
    ''' Setting SqlBoolean.Null differs from False: Insert and Update send it as NULL.
    ''' </summary>
    Public Property bAktiv() As System.Data.SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlBoolean)

            m_bAktiv = Value

        End Set
    End Property
    ''' <summary>
    ''' Neither date is filled in automatically anywhere in this class; the caller sets them, or
    ''' SelectOne loads them from the row.
    ''' </summary>
    Public Property daErstellt_am() As System.Data.SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlDateTime)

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

            m_iMutierer = Value

        End Set
    End Property
    Public Property iBeziehungstypnr() As System.Data.SqlTypes.SqlInt32
        Get
            Return m_iBeziehungstypnr
        End Get
        Set(ByVal Value As System.Data.SqlTypes.SqlInt32)

            m_iBeziehungstypnr = Value

        End Set
    End Property

End Class
