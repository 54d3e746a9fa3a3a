''' <summary>
''' Maps one row of the Personal_Plattform table onto typed fields and moves it to and from the
''' database through dbo stored procedures, one procedure per operation. Insert and Update send
''' every field as a parameter. Insert reads the new key back into m_iPersonal_PlattformNr, which
''' Update, Delete and SelectOne then use to pick the row. SelectOne copies the first returned row
''' into the fields, and SelectAll only returns a table. Every operation shares the base class's
''' connection, error-code and row-count state, and it joins the provider's pending transaction when
''' the connection is not created locally.
''' </summary>
Public Class clsPersonal_Plattform
    Inherits _DataClass.DB.clsDBInteractionBase

    ''' <summary>
    ''' Columns are held as SqlTypes so that a database NULL can be stored as IsNull instead of a
    ''' default value. SelectOne fills these fields, the properties expose them, and Insert and
    ''' Update send them unchanged.
    ''' </summary>
    Private m_bAktiv As System.Data.SqlTypes.SqlBoolean
    Private m_daErstellt_am As System.Data.SqlTypes.SqlDateTime
    Private m_daMutiert_am As System.Data.SqlTypes.SqlDateTime
    Private m_iBeziehungstypnr As System.Data.SqlTypes.SqlInt32
    Private m_iMutierer As System.Data.SqlTypes.SqlInt32
    Private m_iPersonalNr As System.Data.SqlTypes.SqlInt32
    ''' <summary>
    ''' Row key. Insert sets it from the output parameter, and Update, Delete and SelectOne send it
    ''' as their only row selector, so it must hold a value before those three are called.
    ''' </summary>
    Private m_iPersonal_PlattformNr As System.Data.SqlTypes.SqlInt32
    Private m_iPlattformNr As System.Data.SqlTypes.SqlInt32
    Private m_iSequenz As System.Data.SqlTypes.SqlInt32
    Private m_sBeschreibung As System.Data.SqlTypes.SqlString

    ''' <summary>
    ''' Holds no setup of its own; connection and transaction state come entirely from the base
    ''' class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Runs pr_Personal_Plattform_Insert with all non-key fields, then stores the generated key and
    ''' the procedure's error code. It returns True on success and throws on any failure, so False
    ''' is never returned.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        ' A new command is built on each call and disposed in Finally, so nothing from a previous
        ' call's parameters carries over.
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_Plattform_Insert]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' The SqlParameter arguments are type, size, direction, isNullable, precision 10,
            ' scale 0, no source column, DataRowVersion.Proposed and the value. A field that
            ' IsNull is sent as database NULL.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            ' With Size 255 set, a longer m_sBeschreibung is cut to 255 characters when it is sent
            ' rather than rejected here.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            ' Output direction means the current m_iPersonal_PlattformNr is not used as input; the
            ' procedure writes the new key into this parameter.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonal_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_PlattformNr))
            ' Every procedure in this class reports its outcome through this output code, which is
            ' compared with LLBLError.AllOk after execution.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened here and closed in Finally. Otherwise the
            ' provider owns the connection, and if it has a pending transaction the command must
            ' be enlisted in it, because SqlClient refuses to run a command without its
            ' Transaction on a connection with an open local transaction.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The row count is kept in the base field for callers; only the error code below
            ' decides success.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            ' Output values can be read only after execution. A NULL output makes the conversion
            ' to Integer throw, which ends in the Catch below.
            m_iPersonal_PlattformNr = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iPersonal_PlattformNr").Value, System.Data.SqlTypes.SqlInt32), Integer))
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32), Integer))

            ' A code other than AllOk becomes an exception, which the Catch then wraps, so callers
            ' find the procedure's code in the inner exception's message.
            If (Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)))) Then
                Throw New Exception("Stored Procedure 'pr_Personal_Plattform_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPersonal_Plattform::Insert::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs pr_Personal_Plattform_Update, sending the key plus every other field, so all columns
    ''' are overwritten with the current field values, Null ones included.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_Plattform_Update]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' The key goes first and is the only parameter marked not nullable. It still comes
            ' from the field as it stands, so it should have been set by Insert, SelectOne or the
            ' property setter.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonal_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_PlattformNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPlattformNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Zero affected rows, for example a key with no matching row, does not throw here;
            ' only a non-AllOk error code does.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32), Integer))

            If (Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)))) Then
                Throw New Exception("Stored Procedure 'pr_Personal_Plattform_Update' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPersonal_Plattform::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs pr_Personal_Plattform_Delete with only the key and the error-code parameter; the other
    ''' fields are neither sent nor cleared.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_Plattform_Delete]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonal_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_PlattformNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in Update, the affected-row count is recorded but not checked, so deleting an
            ' absent key succeeds unless the procedure reports an error code.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32), Integer))

            If (Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)))) Then
                Throw New Exception("Stored Procedure 'pr_Personal_Plattform_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPersonal_Plattform::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs pr_Personal_Plattform_SelectOne for the current key, fills a table named
    ''' Personal_Plattform, copies its first row into the fields and also returns the table.
    ''' </summary>
    Public Overrides Function SelectOne() As System.Data.DataTable
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_Plattform_SelectOne]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim dtReturn As New DataTable("Personal_Plattform")
        ' The adapter wraps the same command, so the parameters and transaction set below apply
        ' when Fill runs it.
        Dim sdaAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPersonal_PlattformNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_PlattformNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill reads the whole result and closes its reader, and only then is the output error
            ' code available, which is why the code is read after Fill.
            sdaAdapter.Fill(dtReturn)

            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32), Integer))

            If (Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)))) Then
                Throw New Exception("Stored Procedure 'pr_Personal_Plattform_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If

            ' With no rows the fields keep whatever they held before the call and an empty table
            ' is returned. Callers must test Rows.Count instead of relying on the fields.
            If (dtReturn.Rows.Count > 0) Then
                ' The key column is cast directly, without the DBNull check the other columns get.
                m_iPersonal_PlattformNr = CType(dtReturn.Rows(0)("Personal_PlattformNr"), System.Int32)
                ' Each nullable column is tested for DBNull and mapped to the matching typed Null.
                ' For example, an empty PersonalNr column makes iPersonalNr.IsNull True rather
                ' than throwing on the Int32 cast.
                If (dtReturn.Rows(0)("PersonalNr") Is System.DBNull.Value) Then
                    m_iPersonalNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iPersonalNr = CType(dtReturn.Rows(0)("PersonalNr"), System.Int32)
                End If
                If (dtReturn.Rows(0)("PlattformNr") Is System.DBNull.Value) Then
                    m_iPlattformNr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iPlattformNr = CType(dtReturn.Rows(0)("PlattformNr"), System.Int32)
                End If
                If (dtReturn.Rows(0)("Beschreibung") Is System.DBNull.Value) Then
                    m_sBeschreibung = System.Data.SqlTypes.SqlString.Null
                Else
                    m_sBeschreibung = CType(dtReturn.Rows(0)("Beschreibung"), System.String)
                End If
                If (dtReturn.Rows(0)("Sequenz") Is System.DBNull.Value) Then
                    m_iSequenz = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iSequenz = CType(dtReturn.Rows(0)("Sequenz"), System.Int32)
                End If
                If (dtReturn.Rows(0)("Aktiv") Is System.DBNull.Value) Then
                    m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                Else
                    ' The Boolean is widened to SqlBoolean on assignment; the same implicit
                    ' conversion applies to the Int32, String and DateTime casts.
                    m_bAktiv = CType(dtReturn.Rows(0)("Aktiv"), System.Boolean)
                End If
                If (dtReturn.Rows(0)("Erstellt_am") Is System.DBNull.Value) Then
                    m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    m_daErstellt_am = CType(dtReturn.Rows(0)("Erstellt_am"), System.DateTime)
                End If
                If (dtReturn.Rows(0)("Mutiert_am") Is System.DBNull.Value) Then
                    m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = CType(dtReturn.Rows(0)("Mutiert_am"), System.DateTime)
                End If
                If (dtReturn.Rows(0)("Mutierer") Is System.DBNull.Value) Then
                    m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = CType(dtReturn.Rows(0)("Mutierer"), System.Int32)
                End If
                If (dtReturn.Rows(0)("Beziehungstypnr") Is System.DBNull.Value) Then
                    m_iBeziehungstypnr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iBeziehungstypnr = CType(dtReturn.Rows(0)("Beziehungstypnr"), System.Int32)
                End If
            End If

            ' The table is returned even though the fields were already filled, so callers may use
            ' either.
            Return dtReturn
        Catch ex As Exception
            Throw New Exception("clsPersonal_Plattform::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            ' Both the command and the adapter are disposed whether the call succeeded or threw.
            cmdToExecute.Dispose()
            sdaAdapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs pr_Personal_Plattform_SelectAll and returns every row it yields. Unlike SelectOne it
    ''' leaves all the fields unchanged and sends no key.
    ''' </summary>
    Public Overrides Function SelectAll() As System.Data.DataTable
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_Plattform_SelectAll]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim dtReturn As New DataTable("Personal_Plattform")
        Dim sdaAdapter As New SqlClient.SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            sdaAdapter.Fill(dtReturn)

            ' As in SelectOne, the error code is read only after Fill has finished the result set.
            m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32), Integer))

            If (Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(LLBLError.AllOk)))) Then
                Throw New Exception("Stored Procedure 'pr_Personal_Plattform_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If

            Return dtReturn
        Catch ex As Exception
            Throw New Exception("clsPersonal_Plattform::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
            sdaAdapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The only guarded property: setting Null throws ArgumentOutOfRangeException, because the key
    ''' selects the row for Update, Delete and SelectOne.
    ''' </summary>
    Public Property iPersonal_PlattformNr() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iPersonal_PlattformNr
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            If value.IsNull Then
                Throw New System.ArgumentOutOfRangeException("iPersonal_PlattformNr", "iPersonal_PlattformNr can't be NULL")
            Else
                Me.m_iPersonal_PlattformNr = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This and the remaining properties pass values through without checks. Null is accepted and
    ''' later sent to the procedures as database NULL.
    ''' </summary>
    Public Property iPersonalNr() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iPersonalNr
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            Me.m_iPersonalNr = value
        End Set
    End Property
    Public Property iPlattformNr() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iPlattformNr
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            Me.m_iPlattformNr = value
        End Set
    End Property
    Public Property sBeschreibung() As Global.System.Data.SqlTypes.SqlString
        Get
            Return Me.m_sBeschreibung
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlString)
            Me.m_sBeschreibung = value
        End Set
    End Property
    Public Property iSequenz() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iSequenz
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            Me.m_iSequenz = value
        End Set
    End Property
    Public Property bAktiv() As Global.System.Data.SqlTypes.SqlBoolean
        Get
            Return Me.m_bAktiv
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlBoolean)
            Me.m_bAktiv = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class fills m_daErstellt_am or m_daMutiert_am automatically; Insert and
    ''' Update send whatever was set here, Null included.
    ''' </summary>
    Public Property daErstellt_am() As Global.System.Data.SqlTypes.SqlDateTime
        Get
            Return Me.m_daErstellt_am
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlDateTime)
            Me.m_daErstellt_am = value
        End Set
    End Property
    Public Property daMutiert_am() As Global.System.Data.SqlTypes.SqlDateTime
        Get
            Return Me.m_daMutiert_am
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlDateTime)
            Me.m_daMutiert_am = value
        End Set
    End Property
    ''' <summary>
    ''' m_iMutierer is likewise sent exactly as set, so callers supply it before Insert or Update if
    ''' the procedures need it.
    ''' </summary>
    Public Property iMutierer() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iMutierer
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            Me.m_iMutierer = value
        End Set
    End Property
    ''' <summary>
    ''' m_iBeziehungstypnr is the last column SelectOne maps and the last input parameter Insert and
    ''' Update send.
    ''' </summary>
    Public Property iBeziehungstypnr() As Global.System.Data.SqlTypes.SqlInt32
        Get
            Return Me.m_iBeziehungstypnr
        End Get
        Set(value As Global.System.Data.SqlTypes.SqlInt32)
            Me.m_iBeziehungstypnr = value
        End Set
    End Property

End Class
