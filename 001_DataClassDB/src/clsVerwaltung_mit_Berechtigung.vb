' Maps one row of the Verwaltung_mit_Berechtigung table onto private SqlTypes fields and moves it
' to and from SQL Server through one stored procedure per operation. Callers set the fields
' through the typed properties and then call Insert, Update or Delete, which pass those fields as
' procedure parameters; SelectOne reads the row named by the key field back into the fields, while
' SelectAll only returns a table. Every operation follows one pattern: build the command on the
' inherited main connection, open that connection only if it was created locally or else join the
' provider's pending transaction, run the procedure, check the returned error code, and then close
' and dispose in Finally. The key field links the calls, because Insert fills it and Update,
' Delete and SelectOne read it.
Imports System.Data.SqlClient
Public Class clsVerwaltung_mit_Berechtigung : Inherits clsDBInteractionBase

#Region "Class Private Member Variables"
    ''' <summary>
    ''' Each field holds one column of the row. Insert and Update send these fields as parameter
    ''' values, and SelectOne writes them back. The SqlTypes let a column be Null, and a field that
    ''' was never assigned keeps its type's default value, which reports IsNull.
    ''' </summary>
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iBeziehungstypnr As SqlTypes.SqlInt32
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iVerwaltung_mitNr As SqlTypes.SqlInt32
    ''' <summary>
    ''' Row key. Insert sets it from the procedure's output parameter and SelectOne sets it from the
    ''' returned row; Update, Delete and SelectOne send it as their only identifying input.
    ''' </summary>
    Private m_iVerwaltung_mit_BerechtigungNr As SqlTypes.SqlInt32
    Private m_iBerechtigungNr As SqlTypes.SqlInt32
    Private m_iSequenz As SqlTypes.SqlInt32
    Private m_sBeschreibung As SqlTypes.SqlString
#End Region 'Class Private Member Variables

#Region "Constructor"
    ''' <summary>
    ''' Initializes a new instance of the clsVerwaltung_mit_Berechtigung class.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region	'Constructor

#Region "Public Insert,Update,Delete,SelectAll,SelectOne Methods"
    ''' <summary>
    ''' Inserts a record into the database based on the values of the object's properties.
    ''' </summary>
    ''' <returns>
    ''' true if the insert succeeded; otherwise an exception is thrown.
    ''' </returns>
    Public Overrides Function Insert() As Boolean
        ' Sends every non-key field to the insert procedure and gets the new key and an error code
        ' back through output parameters; it returns True or throws, never False.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.CommandText = "dbo.[pr_Verwaltung_mit_Berechtigung_Insert]"
        sqlcmd.CommandType = CommandType.StoredProcedure
        sqlcmd.Connection = m_scoMainConnection
        Try
            ' The arguments are name, type, size, direction, nullable, precision, scale, source
            ' column, row version and value; a field holding Null is sent as a database NULL, so
            ' unset columns are inserted as NULL.
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mitNr))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' The key is declared as Output, so whatever the field held before the call is
            ' replaced by the value the procedure assigns.
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mit_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mit_BerechtigungNr))
            ' m_iErrorCode is inherited; the procedure reports its outcome here in addition to,
            ' not instead of, raising SQL errors.
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection belongs to this object and is opened here and closed in
            ' Finally. Otherwise the connection provider owns it, and it has to be open already,
            ' because the command is run on it as it is.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Joining the provider's transaction lets several objects sharing one provider
                ' commit or roll back together; without it the command would run outside the
                ' pending transaction and SqlClient would reject it.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    sqlcmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' ExecuteNonQuery runs the procedure and fills the output parameters; the row count is
            ' kept in the inherited field for callers to inspect.
            m_iRowsAffected = sqlcmd.ExecuteNonQuery()
            ' The new key is copied into the field before the error code is checked, so the field
            ' changes even when the procedure then reports an error.
            m_iVerwaltung_mit_BerechtigungNr = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iVerwaltung_mit_BerechtigungNr").Value, SqlTypes.SqlInt32))
            m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            ' Any code other than LLBLError.AllOk is turned into an exception whose message
            ' carries the numeric code, so a failure inside the procedure surfaces like a
            ' connection failure would.
            If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_mit_Berechtigung_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' This is the only way out of the method that does not throw, so callers can treat the
            ' Boolean as always True.
            Return (True)
        Catch ex As Exception
            ' Every failure, including the error-code exception thrown just above, is wrapped once
            ' more, so callers find the procedure's message in InnerException.
            Throw New Exception("clsVerwaltung_mit_Berechtigung::Insert::Error occured.", ex)
        Finally
            ' This runs on success and on failure, so a locally owned connection is never left
            ' open; a provider's connection stays open for the provider to manage.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            sqlcmd.Dispose()
        End Try
    End Function 'Insert

    ''' <summary>
    ''' Updates a record in the database based on the values of the object's properties.
    ''' </summary>
    ''' <returns>
    ''' true if the update succeeded; otherwise an exception is thrown.
    ''' </returns>
    Public Overrides Function Update() As Boolean
        ' Identifies the row by the key field and overwrites every other column with the current
        ' field values, so fields not loaded first, for example by SelectOne, are written as NULL.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.CommandText = "dbo.[pr_Verwaltung_mit_Berechtigung_Update]"
        sqlcmd.CommandType = CommandType.StoredProcedure
        sqlcmd.Connection = m_scoMainConnection
        Try
            ' Unlike the other parameters the key is marked non-nullable, matching the key
            ' property's setter, which refuses Null.
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mit_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mit_BerechtigungNr))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mitNr))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iBerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBerechtigungNr))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' Update returns no key, so the error code is its only output parameter.
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    sqlcmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The rows-affected count is kept but not checked, so an update whose key matches no
            ' row still returns True unless the procedure reports a code.
            m_iRowsAffected = sqlcmd.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_mit_Berechtigung_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return (True)
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_mit_Berechtigung::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            sqlcmd.Dispose()
        End Try
    End Function 'Update

    ''' <summary>
    ''' Deletes a record from the database.
    ''' </summary>
    ''' <returns>
    ''' true if the delete succeeded; otherwise an exception is thrown.
    ''' </returns>
    Public Overrides Function Delete() As Boolean
        ' Needs only the key field; the other fields are neither sent nor cleared, so the object
        ' still holds the deleted row's values afterwards.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.CommandText = "dbo.[pr_Verwaltung_mit_Berechtigung_Delete]"
        sqlcmd.CommandType = CommandType.StoredProcedure
        sqlcmd.Connection = m_scoMainConnection
        Try
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mit_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mit_BerechtigungNr))

            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    sqlcmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As with Update, no check is made that a row was actually removed; only the
            ' procedure's error code decides success.
            m_iRowsAffected = sqlcmd.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_mit_Berechtigung_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return (True)
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_mit_Berechtigung::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            sqlcmd.Dispose()
        End Try
    End Function 'Delete

    ''' <summary>
    ''' Selects a single record from the database.
    ''' </summary>
    ''' <returns>
    ''' A DataTable object.
    ''' </returns>
    Public Overrides Function SelectOne() As DataTable
        ' Loads the row named by the key field into a DataTable and, if a row comes back, copies
        ' its columns into the private fields so the object mirrors the stored row.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.CommandText = "dbo.[pr_Verwaltung_mit_Berechtigung_SelectOne]"
        sqlcmd.CommandType = CommandType.StoredProcedure
        Dim dt As New DataTable("Verwaltung_mit_Berechtigung")
        ' The adapter uses sqlcmd as its SelectCommand, so the parameters and transaction set
        ' below apply to Fill; it is disposed together with the command in Finally.
        Dim dap As New SqlClient.SqlDataAdapter(sqlcmd)
        sqlcmd.Connection = m_scoMainConnection

        Try
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_mit_BerechtigungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_mit_BerechtigungNr))

            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    sqlcmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill reads every result row into dt and closes its reader before returning, and
            ' SqlClient fills output parameters only once that reader is closed, so the error code
            ' can be read next.
            dap.Fill(dt)
            m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_mit_Berechtigung_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' Only the first row is used; with no rows the fields keep their earlier values and an
            ' empty table is still returned, so callers must check the row count to detect a
            ' missing key.
            If (dt.Rows.Count > 0) Then
                ' The key column is converted without a DBNull test, unlike every column below it.
                m_iVerwaltung_mit_BerechtigungNr = CInt(dt.Rows(0)("Verwaltung_mit_BerechtigungNr"))
                ' Each nullable column is mapped the same way: for example, a row with
                ' Verwaltung_mitNr = 7 gives m_iVerwaltung_mitNr = 7, while DBNull gives
                ' SqlInt32.Null, which Update would later send back as NULL.
                If dt.Rows(0)("Verwaltung_mitNr") Is System.DBNull.Value Then
                    m_iVerwaltung_mitNr = SqlTypes.SqlInt32.Null
                Else
                    m_iVerwaltung_mitNr = CInt(dt.Rows(0)("Verwaltung_mitNr"))
                End If

                If dt.Rows(0)("BerechtigungNr") Is System.DBNull.Value Then
                    m_iBerechtigungNr = SqlTypes.SqlInt32.Null
                Else
                    m_iBerechtigungNr = CInt(dt.Rows(0)("BerechtigungNr"))
                End If

                If dt.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    m_sBeschreibung = SqlTypes.SqlString.Null
                Else
                    ' CStr gives a String, which is widened implicitly into SqlString; the
                    ' Integer, Boolean and Date conversions below are widened the same way into
                    ' their SqlTypes.
                    m_sBeschreibung = CStr(dt.Rows(0)("Beschreibung"))
                End If

                If dt.Rows(0)("Sequenz") Is System.DBNull.Value Then
                    m_iSequenz = SqlTypes.SqlInt32.Null
                Else
                    m_iSequenz = CInt(dt.Rows(0)("Sequenz"))
                End If

                If dt.Rows(0)("Aktiv") Is System.DBNull.Value Then
                    m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    ' Aktiv is converted with CBool, so a bit column of 1 or 0 becomes a
                    ' SqlBoolean of True or False.
                    m_bAktiv = CBool(dt.Rows(0)("Aktiv"))
                End If

                If dt.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    ' Both date columns go through CDate, and the result is then held in
                    ' SqlDateTime, whose range is that of SQL Server's datetime.
                    m_daErstellt_am = CDate(dt.Rows(0)("Erstellt_am"))
                End If

                If dt.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = CDate(dt.Rows(0)("Mutiert_am"))
                End If

                If dt.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = CInt(dt.Rows(0)("Mutierer"))
                End If

                If dt.Rows(0)("Beziehungstypnr") Is System.DBNull.Value Then
                    m_iBeziehungstypnr = SqlTypes.SqlInt32.Null
                Else
                    m_iBeziehungstypnr = CInt(dt.Rows(0)("Beziehungstypnr"))
                End If

            End If

            ' The same table that filled the fields is returned, so callers can read columns
            ' beyond those mapped here.
            Return (dt)
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_mit_Berechtigung::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            sqlcmd.Dispose()
            ' The adapter is disposed after the command in every outcome, including when the
            ' error-code check throws.
            dap.Dispose()
        End Try
    End Function 'SelectOne

    ''' <summary>
    ''' Selects all the records from the database.
    ''' </summary>
    ''' <returns>
    ''' A DataTable object.
    ''' </returns>
    Public Overrides Function SelectAll() As DataTable
        ' Returns every row the procedure yields as a DataTable; unlike SelectOne it leaves the
        ' private fields unchanged and sends no key.
        Dim sqlcmd As New SqlClient.SqlCommand
        sqlcmd.CommandText = "dbo.[pr_Verwaltung_mit_Berechtigung_SelectAll]"
        sqlcmd.CommandType = CommandType.StoredProcedure
        Dim dt As New DataTable("Verwaltung_mit_Berechtigung")
        Dim dap As New SqlClient.SqlDataAdapter(sqlcmd)
        sqlcmd.Connection = m_scoMainConnection

        Try
            sqlcmd.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    sqlcmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' With no matching rows Fill leaves dt empty, and an empty table is returned rather
            ' than an exception.
            dap.Fill(dt)
            m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlcmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_mit_Berechtigung_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' Callers own the returned table; nothing in the object refers to it afterwards.
            Return (dt)
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_mit_Berechtigung::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            sqlcmd.Dispose()
            dap.Dispose()
        End Try
    End Function 'SelectAll

#End Region	'Public Insert,Update,Delete,SelectAll,SelectOne Methods

#Region "Typed Public Properties"
    ''' <summary>
    ''' iVerwaltung_mit_BerechtigungNr
    ''' </summary>
    Public Property iVerwaltung_mit_BerechtigungNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerwaltung_mit_BerechtigungNr
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Only the key refuses Null, because Update, Delete and SelectOne send it as a
            ' non-nullable parameter; a rejected value leaves the old key in place.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iVerwaltung_mit_BerechtigungNr", "iVerwaltung_mit_BerechtigungNr can't be NULL")
            Else
                m_iVerwaltung_mit_BerechtigungNr = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' iVerwaltung_mitNr
    ''' </summary>
    Public Property iVerwaltung_mitNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerwaltung_mitNr
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            ' This and the remaining setters accept Null without checks, and a Null set here is
            ' written to the column as NULL by the next Insert or Update.
            m_iVerwaltung_mitNr = Value
        End Set
    End Property

    ''' <summary>
    ''' iBerechtigungNr
    ''' </summary>
    Public Property iBerechtigungNr() As SqlTypes.SqlInt32
        Get
            Return m_iBerechtigungNr
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iBerechtigungNr = Value
        End Set
    End Property

    ''' <summary>
    ''' sBeschreibung
    ''' </summary>
    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get

        Set(ByVal Value As SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
    End Property

    ''' <summary>
    ''' iSequenz
    ''' </summary>
    Public Property iSequenz() As SqlTypes.SqlInt32
        Get
            Return m_iSequenz
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iSequenz = Value
        End Set
    End Property

    ''' <summary>
    ''' bAktiv
    ''' </summary>
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get

        Set(ByVal Value As SqlTypes.SqlBoolean)
            ' Setting SqlBoolean.Null here differs from False: the column receives NULL, not 0.
            m_bAktiv = Value
        End Set
    End Property

    ''' <summary>
    ''' daErstellt_am
    ''' </summary>
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get

        Set(ByVal Value As SqlTypes.SqlDateTime)
            ' No relation between the two dates is checked here; whatever the fields hold is sent
            ' as it is.
            m_daErstellt_am = Value
        End Set
    End Property

    ''' <summary>
    ''' daMutiert_am
    ''' </summary>
    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get

        Set(ByVal Value As SqlTypes.SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property

    ''' <summary>
    ''' iMutierer
    ''' </summary>
    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iMutierer = Value
        End Set
    End Property

    ''' <summary>
    ''' iBeziehungstypnr
    ''' </summary>
    Public Property iBeziehungstypnr() As SqlTypes.SqlInt32
        Get
            Return m_iBeziehungstypnr
        End Get

        Set(ByVal Value As SqlTypes.SqlInt32)
            ' As with the other plain setters, the value reaches the database only when Insert or
            ' Update is called next.
            m_iBeziehungstypnr = Value
        End Set
    End Property

#End Region	'Typed Public Properties

End Class
