' Maps one row of the Plattform_Berechtigung table onto private Sql-typed fields and moves it to
' and from SQL Server through five stored procedures: insert, update, delete, select one and
' select all. Callers set the fields through the properties and then call a method. Insert writes
' the generated key back into the key field, which Update, Delete and SelectOne then send as their
' only row selector. Each method reads the connection, the transaction state, the error code and
' the row count from the inherited base class. It either returns True or a DataTable, or it
' throws, so a False result never occurs.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports _DataClass

''' <summary>
''' Each method follows the same sequence: build the command, add parameters, open or enlist the
''' connection, execute, read the output parameters, check the error code, then close and dispose in
''' Finally.
''' </summary>
Public Class clsPlattform_Berechtigung
    Inherits DB.clsDBInteractionBase

    ''' <summary>
    ''' Sql types let every column carry a database NULL. A field left unset or set to Null is sent
    ''' to the procedures as NULL.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iBeziehungstypnr As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iPlattformNr As SqlInt32
    ''' <summary>
    ''' Primary key of the row. Insert fills it from an output parameter and SelectOne reloads it.
    ''' Update, Delete and SelectOne send it as the input that selects the row.
    ''' </summary>
    Private m_iPlattform_BerechtigungNr As SqlInt32
    Private m_iBerechtigungNr As SqlInt32
    Private m_iSequenz As SqlInt32
    Private m_sBeschreibung As SqlString

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Sends every non-key field to the insert procedure and captures the new key in
    ''' m_iPlattform_BerechtigungNr. Returns True only after the procedure reports LLBLError.AllOk,
    ''' and throws on any other outcome.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim _Command As New SqlCommand

        _Command.CommandText = "dbo.[pr_Plattform_Berechtigung_Insert]"
        _Command.CommandType = CommandType.StoredProcedure
        _Command.Connection = Me.m_scoMainConnection

        Try
            _Command.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            _Command.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
            ' The declared size of 255 limits the VarChar value sent. For example, a 300-character
            ' description reaches the procedure as only its first 255 characters.
            _Command.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            _Command.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            _Command.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            _Command.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            _Command.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            _Command.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            _Command.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            ' The key is declared as Output. The value produced by the procedure, not the current
            ' field value, is what ends up in the field after execution.
            _Command.Parameters.Add(New SqlParameter("@iPlattform_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_BerechtigungNr))
            _Command.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A connection this object created itself is opened here and closed in Finally. A
            ' connection supplied by the provider is left open or closed as the provider had it.
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                ' SqlClient refuses to run a command on a connection with a pending local
                ' transaction unless the command is enlisted in it. This enlistment must therefore
                ' happen before the command executes.
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    _Command.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The row count is stored for callers through the base class. It is not checked here.
            Me.m_iRowsAffected = _Command.ExecuteNonQuery()

            ' Output values are only populated after execution. If the procedure leaves either
            ' output NULL, the conversion to Integer throws, and the exception is wrapped below.
            Me.m_iPlattform_BerechtigungNr = New SqlInt32(CInt(CType(_Command.Parameters("@iPlattform_BerechtigungNr").Value, SqlInt32)))
            Me.m_iErrorCode = New SqlInt32(CInt(CType(_Command.Parameters("@iErrorCode").Value, SqlInt32)))

            ' A non-AllOk code raises inside the Try, so the Catch wraps it again. The caller sees
            ' the class-level message, with the procedure message as its inner exception.
            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                Throw New Exception("Stored Procedure 'pr_Plattform_Berechtigung_Insert' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            Insert = True
        Catch ex As Exception
            ' Every failure, including SQL errors and conversion errors, surfaces as this wrapper
            ' with the original exception kept as the inner exception.
            Throw New Exception("clsPlattform_Berechtigung::Insert::Error occured.", ex)
        Finally
            ' This runs on success and on failure, so a locally created connection is never left
            ' open. A provider-owned connection stays open for the rest of its transaction.
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            _Command.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every column of the row identified by m_iPlattform_BerechtigungNr with the
    ''' current field values, including any fields that are Null. Set the key first through the
    ''' property, or by calling Insert or SelectOne.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim _Command As New SqlCommand

        _Command.CommandText = "dbo.[pr_Plattform_Berechtigung_Update]"
        _Command.CommandType = CommandType.StoredProcedure
        _Command.Connection = Me.m_scoMainConnection

        Try
            ' The key parameter is declared non-nullable. The property setter also refuses Null,
            ' but an instance whose key was never set still holds SqlInt32.Null here.
            _Command.Parameters.Add(New SqlParameter("@iPlattform_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_BerechtigungNr))
            _Command.Parameters.Add(New SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            _Command.Parameters.Add(New SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
            _Command.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            _Command.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            _Command.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            _Command.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            _Command.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            _Command.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            _Command.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            _Command.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    _Command.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' A key that matches no row still gives True whenever the procedure reports AllOk. A
            ' caller that needs to detect this must inspect the stored row count.
            Me.m_iRowsAffected = _Command.ExecuteNonQuery()

            Me.m_iErrorCode = New SqlInt32(CInt(CType(_Command.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                Throw New Exception("Stored Procedure 'pr_Plattform_Berechtigung_Update' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            Update = True
        Catch ex As Exception
            Throw New Exception("clsPlattform_Berechtigung::Update::Error occured.", ex)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            _Command.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Removes the row whose key is in m_iPlattform_BerechtigungNr. Only the key and the error code
    ''' are exchanged, and the other fields keep their values in memory.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim _Command As New SqlCommand

        _Command.CommandText = "dbo.[pr_Plattform_Berechtigung_Delete]"
        _Command.CommandType = CommandType.StoredProcedure
        _Command.Connection = Me.m_scoMainConnection

        Try
            _Command.Parameters.Add(New SqlParameter("@iPlattform_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_BerechtigungNr))
            _Command.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    _Command.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            Me.m_iRowsAffected = _Command.ExecuteNonQuery()

            Me.m_iErrorCode = New SqlInt32(CInt(CType(_Command.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                Throw New Exception("Stored Procedure 'pr_Plattform_Berechtigung_Delete' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            Delete = True
        Catch ex As Exception
            Throw New Exception("clsPlattform_Berechtigung::Delete::Error occured.", ex)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            _Command.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads the row for m_iPlattform_BerechtigungNr into the fields. It also returns the filled
    ''' DataTable, so callers can read the columns directly.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim _Command As New SqlCommand
        Dim _Datatable As New DataTable("Plattform_Berechtigung")
        ' The adapter wraps the same command object, so the parameters and the transaction set on
        ' _Command below apply to Fill.
        Dim _Dataadapter As New SqlDataAdapter(_Command)

        _Command.CommandText = "dbo.[pr_Plattform_Berechtigung_SelectOne]"
        _Command.CommandType = CommandType.StoredProcedure
        _Command.Connection = Me.m_scoMainConnection

        Try
            _Command.Parameters.Add(New SqlParameter("@iPlattform_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPlattform_BerechtigungNr))
            _Command.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    _Command.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill reads the whole result set and closes its reader. The output parameter below is
            ' read after this step because SqlClient populates outputs only once the reader is
            ' closed.
            _Dataadapter.Fill(_Datatable)

            Me.m_iErrorCode = New SqlInt32(CInt(CType(_Command.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                Throw New Exception("Stored Procedure 'pr_Plattform_Berechtigung_SelectOne' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            ' With zero rows, no field is touched. The instance keeps its previous values, and an
            ' empty table is returned without any error.
            If _Datatable.Rows.Count > 0 Then
                ' The key column is converted without a DBNull check. Unlike the other columns, a
                ' NULL here would throw and be wrapped by the Catch.
                Me.m_iPlattform_BerechtigungNr = New SqlInt32(CType(_Datatable.Rows(0)("Plattform_BerechtigungNr"), Integer))
                ' Each nullable column maps DBNull to the matching Sql Null. For example, a row
                ' whose Sequenz is NULL leaves m_iSequenz as SqlInt32.Null, and its IsNull
                ' property returns True. Only the first row is copied, even if the procedure
                ' returns several.
                If _Datatable.Rows(0)("PlattformNr") Is System.DBNull.Value Then
                    Me.m_iPlattformNr = SqlInt32.Null
                Else
                    Me.m_iPlattformNr = New SqlInt32(CType(_Datatable.Rows(0)("PlattformNr"), Integer))
                End If
                If _Datatable.Rows(0)("BerechtigungNr") Is System.DBNull.Value Then
                    Me.m_iBerechtigungNr = SqlInt32.Null
                Else
                    Me.m_iBerechtigungNr = New SqlInt32(CType(_Datatable.Rows(0)("BerechtigungNr"), Integer))
                End If
                If _Datatable.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    Me.m_sBeschreibung = SqlString.Null
                Else
                    Me.m_sBeschreibung = New SqlString(CType(_Datatable.Rows(0)("Beschreibung"), String))
                End If
                If _Datatable.Rows(0)("Sequenz") Is System.DBNull.Value Then
                    Me.m_iSequenz = SqlInt32.Null
                Else
                    Me.m_iSequenz = New SqlInt32(CType(_Datatable.Rows(0)("Sequenz"), Integer))
                End If
                If _Datatable.Rows(0)("Aktiv") Is System.DBNull.Value Then
                    Me.m_bAktiv = SqlBoolean.Null
                Else
                    Me.m_bAktiv = New SqlBoolean(CType(_Datatable.Rows(0)("Aktiv"), Boolean))
                End If
                If _Datatable.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    Me.m_daErstellt_am = SqlDateTime.Null
                Else
                    Me.m_daErstellt_am = New SqlDateTime(CType(_Datatable.Rows(0)("Erstellt_am"), Date))
                End If
                If _Datatable.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    Me.m_daMutiert_am = SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = New SqlDateTime(CType(_Datatable.Rows(0)("Mutiert_am"), Date))
                End If
                If _Datatable.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    Me.m_iMutierer = SqlInt32.Null
                Else
                    Me.m_iMutierer = New SqlInt32(CType(_Datatable.Rows(0)("Mutierer"), Integer))
                End If
                If _Datatable.Rows(0)("Beziehungstypnr") Is System.DBNull.Value Then
                    Me.m_iBeziehungstypnr = SqlInt32.Null
                Else
                    Me.m_iBeziehungstypnr = New SqlInt32(CType(_Datatable.Rows(0)("Beziehungstypnr"), Integer))
                End If

            End If

            ' The DataTable is returned to the caller and not disposed in Finally. Only the
            ' command and the adapter are released there.
            SelectOne = _Datatable
        Catch ex As Exception
            Throw New Exception("clsPlattform_Berechtigung::SelectOne::Error occured.", ex)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            _Command.Dispose()
            _Dataadapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns every row the procedure yields as a DataTable named Plattform_Berechtigung. No field
    ''' of this instance is read or changed apart from the error code.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim _Command As New SqlCommand
        Dim _Datatable As New DataTable("Plattform_Berechtigung")
        Dim _Dataadapter As New SqlDataAdapter(_Command)

        _Command.CommandText = "dbo.[pr_Plattform_Berechtigung_SelectAll]"
        _Command.CommandType = CommandType.StoredProcedure
        _Command.Connection = Me.m_scoMainConnection

        Try
            _Command.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    _Command.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Uses the same connection handling as SelectOne. When the connection is opened
            ' locally, the adapter finds it already open and leaves it open, so the Finally closes
            ' it.
            _Dataadapter.Fill(_Datatable)

            Me.m_iErrorCode = New SqlInt32(CInt(CType(_Command.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                Throw New Exception("Stored Procedure 'pr_Plattform_Berechtigung_SelectAll' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            SelectAll = _Datatable
        Catch ex As Exception
            Throw New Exception("clsPlattform_Berechtigung::SelectAll::Error occured.", ex)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            _Command.Dispose()
            _Dataadapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Key property used by Update, Delete and SelectOne. The setter accepts only non-Null values.
    ''' </summary>
    Public Property iPlattform_BerechtigungNr() As SqlInt32
        Get
            Return m_iPlattform_BerechtigungNr
        End Get
        Set(ByVal Value As SqlInt32)
            ' Rejecting Null here stops a caller from explicitly clearing the key. Assigning
            ' SqlInt32.Null raises ArgumentOutOfRangeException and leaves the field unchanged.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iPlattform_BerechtigungNr", "iPlattform_BerechtigungNr can't be NULL")
            Else
                m_iPlattform_BerechtigungNr = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The remaining properties store any value, Null included, without checks. Whatever they hold
    ''' at call time is passed to the insert and update procedures.
    ''' </summary>
    Public Property iPlattformNr() As SqlInt32
        Get
            Return m_iPlattformNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iPlattformNr = Value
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
    ''' The creation and modification timestamps are plain inputs. These methods never fill them
    ''' automatically, so a Null here is sent as NULL unless the procedure supplies its own value.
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
    ''' Paired with daMutiert_am as the modification data. Like the timestamps, it is sent unchanged
    ''' on every insert and update.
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

End Class
