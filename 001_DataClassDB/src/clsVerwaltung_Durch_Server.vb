' Maps one row of the Verwaltung_Durch_Server table onto private Sql-typed fields and moves it to
' and from the database through five stored procedures named pr_Verwaltung_Durch_Server_*. Callers
' set fields through the properties, then call Insert, Update or Delete, which copy the fields
' into parameters. SelectOne reads the row whose key is in m_iVerwaltung_Durch_ServerNr back into
' the same fields, while SelectAll only returns a table. Each method runs on the inherited
' m_scoMainConnection. It opens and closes that connection itself only when the base class marks
' it as created locally, and otherwise joins the provider's transaction if one is pending. Every
' method compares the procedure's @iErrorCode output with LLBLError.AllOk and reports any failure
' as an exception wrapping the cause.
Imports System.Data.SqlTypes

Public Class clsVerwaltung_Durch_Server
    Inherits clsDBInteractionBase

#Region "Private definitions"

    ''' <summary>
    ''' Each field holds one column of the row. SqlTypes are used so that a column can be Null:
    ''' SelectOne stores Null when the column holds DBNull, and the write methods pass the fields on
    ''' as their parameter values.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iBeziehungstypnr As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iVerwaltung_DurchNr As SqlInt32
    ''' <summary>
    ''' Identity key of the row. Insert writes it from its output parameter, and Update, Delete and
    ''' SelectOne read it to pick the row.
    ''' </summary>
    Private m_iVerwaltung_Durch_ServerNr As SqlInt32
    Private m_iServerNr As SqlInt32
    Private m_iSequenz As SqlInt32
    Private m_sBeschreibung As SqlString

#End Region

#Region "Public Method Insert"

    ''' <summary>
    ''' Inserts new row in database
    ''' </summary>
    ''' <returns>A boolean value</returns>
    Public Overrides Function Insert() As Boolean
        ' A fresh command is built for each call and disposed in the Finally block, so no
        ' parameters carry over between calls.
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Server_Insert]"

        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' All column parameters use the Proposed row version and are marked nullable, so a
            ' field left as Null is sent to the procedure as a database NULL.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
            ' The parameter size of 255 limits the value, so a longer sBeschreibung is cut to 255
            ' characters before it is sent.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            ' Here the key is an output. After execution the procedure's value replaces
            ' m_iVerwaltung_Durch_ServerNr, so a later Update, Delete or SelectOne on this same
            ' object targets the new row without setting the property.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Durch_ServerNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_ServerNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))


            ' When the base class created the connection for this object, it is opened here and
            ' closed in Finally. Otherwise the connection belongs to m_cpMainConnectionProvider
            ' and is not opened here, and the command joins the provider's transaction only while
            ' one is pending.
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The rows-affected count is kept in the inherited field for callers; success is
            ' judged only by the error code below.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' Output parameters hold the procedure's values only after ExecuteNonQuery returns, so
            ' these reads must follow it.
            m_iVerwaltung_Durch_ServerNr = New SqlInt32(CType(cmdToExecute.Parameters("@iVerwaltung_Durch_ServerNr").Value, SqlInt32))
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Any code other than AllOk becomes an exception. Because it is thrown inside the Try,
            ' the Catch below wraps it, so callers see the generic Insert message with the
            ' procedure's code in the inner exception, and the method never returns False.
            If (Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Server_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch ex As Exception
            ' Every failure, whether it comes from SqlClient or from the error code check, leaves
            ' with this message and the original exception as InnerException.
            Throw New Exception("clsVerwaltung_Durch_Server::Insert::Error occured.", ex)

        Finally
            ' Runs on success and failure alike, so a locally created connection is not left open,
            ' while a provider's connection stays as it was.
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

#End Region

#Region "Public Method Update"

    ''' <summary>
    ''' Updates a single row in database
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Server_Update]"

        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Unlike Insert, the key is an input and is marked not nullable. It selects the row
            ' whose other columns are overwritten with the current field values, including any
            ' that are Null.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Durch_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_ServerNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_DurchNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_DurchNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' m_iRowsAffected can be zero when no row has the key, and the method still returns
            ' True as long as the procedure reports AllOk.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Server_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_Durch_Server::Update::Error occured.", ex)

        Finally
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

#End Region

#Region "Public Method Delete"

    ''' <summary>
    ''' Deletes a single row in database
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Server_Delete]"

        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Only the key is sent, and the other fields keep their values afterwards, so the
            ' object still describes the removed row.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Durch_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_ServerNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Server_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_Durch_Server::Delete::Error occured.", ex)

        Finally
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
        End Try
    End Function

#End Region

#Region "Public Method SelectOne"

    ''' <summary>
    ''' Returns a initialized datatable with max. one row
    ''' </summary>
    ''' <returns>Datatable with the row found in database</returns>
    Public Overrides Function SelectOne() As DataTable
        ' Unlike the write methods, SelectOne fills a DataTable through a SqlDataAdapter, which is
        ' disposed together with the command in Finally.
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Server_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' The table carries the database table's name, the same name SelectAll uses.
        Dim toReturn As DataTable = New DataTable("Verwaltung_Durch_Server")
        Dim adpCommandAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Durch_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Durch_ServerNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill runs the procedure and loads its result set. The error code is read afterwards
            ' because output values are only available once the results have been consumed.
            adpCommandAdapter.Fill(toReturn)
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Server_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only the first row is copied into the fields. With an empty result no field changes,
            ' the returned table has no rows, and nothing is thrown. For example, after setting
            ' iVerwaltung_Durch_ServerNr to 5 when no row 5 exists, every other field keeps its
            ' earlier value.
            If (toReturn.Rows.Count > 0) Then
                ' The key column is converted directly, without the DBNull check applied to every
                ' other column below.
                m_iVerwaltung_Durch_ServerNr = New SqlInt32(CInt(toReturn.Rows(0)("Verwaltung_Durch_ServerNr")))

                ' Each remaining column maps DBNull to the Null of the field's Sql type and any
                ' other value through the matching VB conversion. A field therefore reflects a
                ' database NULL rather than a default such as 0 or False.
                If (toReturn.Rows(0)("Verwaltung_DurchNr") Is DBNull.Value) Then
                    m_iVerwaltung_DurchNr = SqlInt32.Null
                Else
                    m_iVerwaltung_DurchNr = New SqlInt32(CInt(toReturn.Rows(0)("Verwaltung_DurchNr")))
                End If

                If (toReturn.Rows(0)("ServerNr") Is DBNull.Value) Then
                    m_iServerNr = SqlInt32.Null
                Else
                    m_iServerNr = New SqlInt32(CInt(toReturn.Rows(0)("ServerNr")))
                End If

                If (toReturn.Rows(0)("Beschreibung") Is DBNull.Value) Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CStr(toReturn.Rows(0)("Beschreibung")))
                End If

                If (toReturn.Rows(0)("Sequenz") Is DBNull.Value) Then
                    m_iSequenz = SqlInt32.Null
                Else
                    m_iSequenz = New SqlInt32(CInt(toReturn.Rows(0)("Sequenz")))
                End If

                If (toReturn.Rows(0)("Aktiv") Is DBNull.Value) Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    ' CBool turns the bit column into True or False before it is wrapped.
                    m_bAktiv = New SqlBoolean(CBool(toReturn.Rows(0)("Aktiv")))
                End If

                If (toReturn.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlDateTime(CDate(toReturn.Rows(0)("Erstellt_am")))
                End If

                If (toReturn.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CDate(toReturn.Rows(0)("Mutiert_am")))
                End If

                If (toReturn.Rows(0)("Mutierer") Is DBNull.Value) Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CInt(toReturn.Rows(0)("Mutierer")))
                End If

                If (toReturn.Rows(0)("Beziehungstypnr") Is DBNull.Value) Then
                    m_iBeziehungstypnr = SqlInt32.Null
                Else
                    m_iBeziehungstypnr = New SqlInt32(CInt(toReturn.Rows(0)("Beziehungstypnr")))
                End If
            End If

            ' The table is returned even though the fields already hold its first row, so callers
            ' can use either one.
            Return toReturn
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_Durch_Server::SelectOne::Error occured.", ex)

        Finally
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
            adpCommandAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "Public Method SelectAll"

    ''' <summary>
    ''' Returns a initialized datatable filled with all rows in database
    ''' </summary>
    ''' <returns>Datatable with the rows found in database</returns>
    Public Overrides Function SelectAll() As DataTable
        ' SelectAll sends no key and leaves every column field untouched, so its result exists
        ' only in the returned table.
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Durch_Server_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim toReturn As DataTable = New DataTable("Verwaltung_Durch_Server")
        Dim adpCommandAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The error code is checked only after Fill has loaded every row, so on failure the
            ' loaded table is dropped and only the exception reaches the caller.
            adpCommandAdapter.Fill(toReturn)
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk))) Then
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Durch_Server_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return toReturn
        Catch ex As Exception
            Throw New Exception("clsVerwaltung_Durch_Server::SelectAll::Error occured.", ex)

        Finally
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Close()
            End If

            cmdToExecute.Dispose()
            adpCommandAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "AccessProperties"


    ''' <summary>
    ''' This is the only setter that validates. The key may not be Null because Update, Delete and
    ''' SelectOne pass it as a non-nullable parameter. A Null value raises
    ''' ArgumentOutOfRangeException and leaves the old key in place.
    ''' </summary>
    Public Property iVerwaltung_Durch_ServerNr() As SqlInt32
        Get
            Return m_iVerwaltung_Durch_ServerNr
        End Get
        Set(value As SqlInt32)
            If value.IsNull Then
                Throw New ArgumentOutOfRangeException("iVerwaltung_Durch_ServerNr", "iVerwaltung_Durch_ServerNr can't be NULL")
            Else
                m_iVerwaltung_Durch_ServerNr = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the remaining setters accept any value, Null included, without checks, and the next
    ''' Insert or Update writes that value to the column.
    ''' </summary>
    Public Property iVerwaltung_DurchNr() As SqlInt32
        Get
            Return m_iVerwaltung_DurchNr
        End Get
        Set(value As SqlInt32)
            m_iVerwaltung_DurchNr = value
        End Set
    End Property

    Public Property iServerNr() As SqlInt32
        Get
            Return m_iServerNr
        End Get
        Set(value As SqlInt32)
            m_iServerNr = value
        End Set
    End Property

    Public Property sBeschreibung() As SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(value As SqlString)
            m_sBeschreibung = value
        End Set
    End Property

    Public Property iSequenz() As SqlInt32
        Get
            Return m_iSequenz
        End Get
        Set(value As SqlInt32)
            m_iSequenz = value
        End Set
    End Property

    Public Property bAktiv() As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(value As SqlBoolean)
            m_bAktiv = value
        End Set
    End Property

    ''' <summary>
    ''' Both timestamps go to the procedures exactly as set here; nothing in this class fills them
    ''' by itself.
    ''' </summary>
    Public Property daErstellt_am() As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(value As SqlDateTime)
            m_daErstellt_am = value
        End Set
    End Property

    Public Property daMutiert_am() As SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(value As SqlDateTime)
            m_daMutiert_am = value
        End Set
    End Property

    Public Property iMutierer() As SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(value As SqlInt32)
            m_iMutierer = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other plain setters, a Null here is sent as a database NULL on the next write and
    ''' is restored from DBNull by SelectOne.
    ''' </summary>
    Public Property iBeziehungstypnr() As SqlInt32
        Get
            Return m_iBeziehungstypnr
        End Get
        Set(value As SqlInt32)
            m_iBeziehungstypnr = value
        End Set
    End Property


#End Region


End Class
