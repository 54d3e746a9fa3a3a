Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


''' <summary>
''' Data access for one Verwaltung_Mit_FunktionStelle record. The fields hold the values sent to
''' and read from the stored procedures. The connection, provider, error code and row count come
''' from clsDBInteractionBase.
''' </summary>
Public Class clsVerwaltung_Mit_FunktionStelle : Inherits clsDBInteractionBase

    ''' <summary>
    ''' All fields are SqlTypes so that a database NULL can be held. Each field is Null until it
    ''' is set or loaded.
    ''' </summary>
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iBeziehungstypnr As SqlTypes.SqlInt32
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iVerwaltung_MitNr As SqlTypes.SqlInt32
    Private m_iVerwaltung_Mit_FunktionStelleNr As SqlTypes.SqlInt32
    Private m_iFunktionStelleNr As SqlTypes.SqlInt32
    Private m_iSequenz As SqlTypes.SqlInt32
    Private m_sBeschreibung As SqlTypes.SqlString

    '==========================================================================================
    '=========================== Constructor ==================================================
    '------------------------------------------------------------------------------------------
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Inserts the current field values. On success the key field holds the key returned by the
    ''' procedure.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        'Create Instance of Connection and Command Object
        Dim myCommand As New SqlCommand

        'Mark the Command as a SPROC
        myCommand.CommandText = "dbo.[pr_Verwaltung_Mit_FunktionStelle_Insert]"
        myCommand.CommandType = CommandType.StoredProcedure

        'Add Parameters to SPROC
        myCommand.Connection = m_scoMainConnection

        Try
            ' isNullable, precision 10, scale 0, the empty source column and
            ' DataRowVersion.Proposed only matter to adapter-driven updates. The value sent is
            ' the SqlInt32 field, and a Null field is sent as NULL.
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
            myCommand.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            ' With Size 255, SqlClient cuts a longer string to 255 characters instead of
            ' rejecting it. VarChar is non-Unicode, so characters outside the server code page
            ' may be changed.
            myCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            myCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            myCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            myCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            myCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            myCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            myCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            ' The procedure fills this output with the new key. The value passed in is only a
            ' placeholder for the type.
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_FunktionStelleNr))
            myCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Execute the command
            'ExecuteNonQuery is used for deletes updates and inserts.
            'If MainConnection is local "own", open this Connection. Shared ConnectionProviders
            'are taking care about their connections AUTONOMOUSLY !!
            If m_bMainConnectionIsCreatedLocal Then
                ' A locally created connection is opened here and closed again in Finally. A
                ' shared provider's connection is never opened or closed by this class.
                m_scoMainConnection.Open()
            Else
                ' A SqlCommand on a connection with a pending local transaction must have that
                ' transaction assigned, or ExecuteNonQuery throws InvalidOperationException.
                ' Without a pending transaction the command runs on the provider's connection
                ' as it is, which must already be open.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            m_iRowsAffected = myCommand.ExecuteNonQuery

            'Get Output Parameter
            m_iVerwaltung_Mit_FunktionStelleNr = New SqlInt32(CType(myCommand.Parameters("@iVerwaltung_Mit_FunktionStelleNr").Value, SqlInt32))

            ' Any code other than 0 throws, including a NULL code, because SqlInt32.Equals
            ' treats Null as unequal to 0. The Catch below wraps this exception, so callers
            ' find the procedure's code in InnerException, not in the outer message.
            m_iErrorCode = New SqlInt32(CType(myCommand.Parameters("@iErrorCode").Value, SqlInt32))
            'Bubble an Exception to the Errormanagement if the ReturnValue of the SPROC is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                'the StoreProcedure reported an Errorcode
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_FunktionStelle_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' True is the only value this method returns. Every failure is raised as an
            ' exception instead.
            Return True
        Catch ex As Exception
            ' handle error condition. Errormanagement is leading here.
            Throw New Exception("clsVerwaltung_Mit_FunktionStelle::Insert::Error occured.", ex)
        Finally
            'Restore Object to disconnected state ( if it was created locally )
            If m_bMainConnectionIsCreatedLocal Then
                ' Only the local connection is closed. A shared provider's connection stays
                ' open for the next command in its transaction.
                m_scoMainConnection.Close()
            End If
            ' Dispose sits in Finally so the command is also released when adding parameters
            ' or executing fails.
            myCommand.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Update sends every column. A field that was never loaded or set is still Null and goes
    ''' to the procedure as NULL.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        'Create Instance of Connection and Command Object
        Dim myCommand As New SqlCommand

        'Mark the Command as a SPROC
        myCommand.CommandText = "dbo.[pr_Verwaltung_Mit_FunktionStelle_Update]"
        myCommand.CommandType = CommandType.StoredProcedure

        'Add Parameters to SPROC
        myCommand.Connection = m_scoMainConnection

        Try
            ' The key must be set before Update, Delete or SelectOne is called. The field
            ' starts as Null, the property setter refuses Null, and isNullable False on the
            ' parameter is not checked on the client.
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_FunktionStelleNr))
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
            myCommand.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            myCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            myCommand.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            myCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            myCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            myCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            myCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            myCommand.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
            myCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Execute the command
            'ExecuteNonQuery is used for deletes updates and inserts.

            'If MainConnection is local "own", open this Connection. Shared ConnectionProviders
            'are taking care about their connections AUTONOMOUSLY !!
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' The result is True even if no row matched, unless the procedure reports a code.
            ' m_iRowsAffected is the only sign of a miss, and it is -1 if the procedure uses
            ' SET NOCOUNT ON.
            m_iRowsAffected = myCommand.ExecuteNonQuery()

            'Get Output Parameter
            m_iErrorCode = New SqlInt32(CType(myCommand.Parameters("@iErrorCode").Value, SqlInt32))
            'Bubble an Exception to the Errormanagement if the ReturnValue of the SPROC is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                'the StoreProcedure reported an Errorcode
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_FunktionStelle_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch ex As Exception
            ' handle error condition. Errormanagement is leading here.
            Throw New Exception("clsVerwaltung_Mit_FunktionStelle::Update::Error occured.", ex)
        Finally
            'Restore Object to disconnected state ( if it was created locally )
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Deletes by key alone. The other fields are neither sent nor cleared afterwards.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        'Create Instance of Connection and Command Object
        Dim myCommand As New SqlCommand

        'Mark the Command as a SPROC
        myCommand.CommandText = "dbo.[pr_Verwaltung_Mit_FunktionStelle_Delete]"
        myCommand.CommandType = CommandType.StoredProcedure

        'Add Parameters to SPROC
        myCommand.Connection = m_scoMainConnection

        Try
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_FunktionStelleNr))
            myCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Execute the command
            'ExecuteNonQuery is used for deletes updates and inserts.
            'If MainConnection is local "own", open this Connection. Shared ConnectionProviders
            'are taking care about their connections AUTONOMOUSLY !!
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Zero affected rows is not treated as an error here. Only a non-zero code from
            ' the procedure raises.
            m_iRowsAffected = myCommand.ExecuteNonQuery()

            'Get Output Parameter
            m_iErrorCode = New SqlInt32(CType(myCommand.Parameters("@iErrorCode").Value, SqlInt32))
            'Bubble an Exception to the Errormanagement if the ReturnValue of the SPROC is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                'the StoreProcedure reported an Errorcode
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_FunktionStelle_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch ex As Exception
            ' handle error condition. Errormanagement is leading here.
            Throw New Exception("clsVerwaltung_Mit_FunktionStelle::Delete::Error occured.", ex)
        Finally
            'Restore Object to disconnected state ( if it was created locally )
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads one record by key and copies its columns into the fields. The same row is also
    ''' returned as a table.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        'Create Instance of Connection and Command Object
        Dim myCommand As New SqlCommand

        'Mark the Command as a SPROC
        myCommand.CommandText = "dbo.[pr_Verwaltung_Mit_FunktionStelle_SelectOne]"
        myCommand.CommandType = CommandType.StoredProcedure

        'dataset + dataadapter for selects
        Dim myDataTable As New DataTable("Verwaltung_Mit_FunktionStelle")

        ' The adapter holds the command object itself, so setting the connection and
        ' parameters afterwards still applies to Fill.
        Dim myAdapter As New SqlDataAdapter(myCommand)

        'Add Parameters to SPROC
        myCommand.Connection = m_scoMainConnection

        Try
            myCommand.Parameters.Add(New SqlParameter("@iVerwaltung_Mit_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_FunktionStelleNr))
            myCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Fill the dataset
            'If MainConnection is local "own", open this Connection. Shared ConnectionProviders
            'are taking care about their connections AUTONOMOUSLY !!
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Output parameters can only be read once the reader has closed. Fill closes it
            ' before returning, so @iErrorCode is read after this line and not before.
            myAdapter.Fill(myDataTable)

            'Get Output Parameter
            m_iErrorCode = New SqlInt32(CType(myCommand.Parameters("@iErrorCode").Value, SqlInt32))
            'Bubble an Exception to the Errormanagement if the ReturnValue of the SPROC is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                'the StoreProcedure reported an Errorcode
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_FunktionStelle_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' When no row comes back, the fields keep their earlier values and the empty table
            ' is still returned. Only the first row is read. The key column is cast without a
            ' DBNull check, so the procedure must return it non-null. Any column name missing
            ' from the result set throws ArgumentException.
            If myDataTable.Rows.Count > 0 Then
                'there is exactly one row, otherwise the SPROC would have raised an error and we would not reach this point!
                m_iVerwaltung_Mit_FunktionStelleNr = New SqlInt32(CType(myDataTable.Rows(0)("Verwaltung_Mit_FunktionStelleNr"), Integer))
                ' DBNull in a column becomes the matching SqlTypes Null, so a later Update
                ' writes NULL back to it instead of a default value.
                If myDataTable.Rows(0)("Verwaltung_MitNr") Is System.DBNull.Value Then
                    m_iVerwaltung_MitNr = SqlInt32.Null
                Else
                    m_iVerwaltung_MitNr = New SqlInt32(CType(myDataTable.Rows(0)("Verwaltung_MitNr"), Integer))
                End If
                If myDataTable.Rows(0)("FunktionStelleNr") Is System.DBNull.Value Then
                    m_iFunktionStelleNr = SqlInt32.Null
                Else
                    m_iFunktionStelleNr = New SqlInt32(CType(myDataTable.Rows(0)("FunktionStelleNr"), Integer))
                End If
                If myDataTable.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CType(myDataTable.Rows(0)("Beschreibung"), String))
                End If
                If myDataTable.Rows(0)("Sequenz") Is System.DBNull.Value Then
                    m_iSequenz = SqlInt32.Null
                Else
                    m_iSequenz = New SqlInt32(CType(myDataTable.Rows(0)("Sequenz"), Integer))
                End If
                If myDataTable.Rows(0)("Aktiv") Is System.DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = New SqlBoolean(CType(myDataTable.Rows(0)("Aktiv"), Boolean))
                End If
                If myDataTable.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    ' SqlDateTime covers 1753-01-01 to 9999-12-31. A Date outside that range
                    ' throws SqlTypeException here.
                    m_daErstellt_am = New SqlDateTime(CType(myDataTable.Rows(0)("Erstellt_am"), Date))
                End If
                If myDataTable.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CType(myDataTable.Rows(0)("Mutiert_am"), Date))
                End If
                If myDataTable.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CType(myDataTable.Rows(0)("Mutierer"), Integer))
                End If
                If myDataTable.Rows(0)("Beziehungstypnr") Is System.DBNull.Value Then
                    m_iBeziehungstypnr = SqlInt32.Null
                Else
                    m_iBeziehungstypnr = New SqlInt32(CType(myDataTable.Rows(0)("Beziehungstypnr"), Integer))
                End If
            End If

            'Return the datatable to the caller.
            Return myDataTable
        Catch ex As Exception
            ' handle exception.
            Throw New Exception("clsVerwaltung_Mit_FunktionStelle::SelectOne::Error occured.", ex)
        Finally
            'Restore Object to disconnected state ( if it was created locally )
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
            myAdapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns every row the procedure yields, possibly none. No field of this object is
    ''' changed.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        'Create Instance of Connection and Command Object
        Dim myCommand As New SqlCommand

        'Mark the Command as a SPROC
        myCommand.CommandText = "dbo.[pr_Verwaltung_Mit_FunktionStelle_SelectAll]"
        myCommand.CommandType = CommandType.StoredProcedure

        'dataset + dataadapter for selects
        Dim myDataTable As New DataTable("Verwaltung_Mit_FunktionStelle")
        Dim myAdapter As New SqlDataAdapter(myCommand)

        'Add Parameters to SPROC
        myCommand.Connection = m_scoMainConnection

        Try
            myCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Fill the dataset
            'If MainConnection is local "own", open this Connection. Shared ConnectionProviders
            'are taking care about their connections AUTONOMOUSLY !!
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            myAdapter.Fill(myDataTable)

            'Get Output Parameter
            m_iErrorCode = New SqlInt32(CType(myCommand.Parameters("@iErrorCode").Value, SqlInt32))
            'Bubble an Exception to the Errormanagement if the ReturnValue of the SPROC is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then
                'the StoreProcedure reported an Errorcode
                Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_FunktionStelle_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            'Return the datatable to the caller.
            Return myDataTable
        Catch ex As Exception
            ' handle exception.
            Throw New Exception("clsVerwaltung_Mit_FunktionStelle::SelectAll::Error occured.", ex)
        Finally
            'Restore Object to disconnected state ( if it was created locally )
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
            myAdapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' The key is the only property that rejects Null, because Update, Delete and SelectOne
    ''' identify the row by it. All other setters accept Null and pass it on as NULL.
    ''' </summary>
    Public Property iVerwaltung_Mit_FunktionStelleNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerwaltung_Mit_FunktionStelleNr
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            If Input.IsNull Then
                Throw New ArgumentOutOfRangeException("iVerwaltung_Mit_FunktionStelleNr", "iVerwaltung_Mit_FunktionStelleNr can't be NULL")
            End If
            m_iVerwaltung_Mit_FunktionStelleNr = Input
        End Set
    End Property

    Public Property iVerwaltung_MitNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerwaltung_MitNr
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            m_iVerwaltung_MitNr = Input
        End Set
    End Property

    Public Property iFunktionStelleNr() As SqlTypes.SqlInt32
        Get
            Return m_iFunktionStelleNr
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            m_iFunktionStelleNr = Input
        End Set
    End Property

    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal Input As SqlTypes.SqlString)
            m_sBeschreibung = Input
        End Set
    End Property

    Public Property iSequenz() As SqlTypes.SqlInt32
        Get
            Return m_iSequenz
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            m_iSequenz = Input
        End Set
    End Property

    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Input As SqlTypes.SqlBoolean)
            m_bAktiv = Input
        End Set
    End Property

    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal Input As SqlTypes.SqlDateTime)
            m_daErstellt_am = Input
        End Set
    End Property

    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal Input As SqlTypes.SqlDateTime)
            m_daMutiert_am = Input
        End Set
    End Property

    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            m_iMutierer = Input
        End Set
    End Property

    Public Property iBeziehungstypnr() As SqlTypes.SqlInt32
        Get
            Return m_iBeziehungstypnr
        End Get
        Set(ByVal Input As SqlTypes.SqlInt32)
            m_iBeziehungstypnr = Input
        End Set
    End Property
End Class
