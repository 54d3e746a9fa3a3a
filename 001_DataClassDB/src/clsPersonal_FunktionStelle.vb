' Maps one row of the Personal_FunktionStelle table onto Sql-typed fields and moves it to and from
' SQL Server through five stored procedures. Insert, Update, Delete and SelectOne take their
' parameters from these fields; Insert writes the generated key back, and SelectOne copies the
' first returned row into them. The usual flow is to fill the object through its properties, then
' save it, or to set the key and load the row. Every method handles the connection the same way:
' it opens and closes a connection it created itself, or else joins the provider's pending
' transaction. Each procedure returns an error code in an output parameter, and any value other
' than LLBLError.AllOk ends the call with an exception.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

#End Region

''' <summary>
''' The connection members (m_scoMainConnection, m_bMainConnectionIsCreatedLocal,
''' m_cpMainConnectionProvider), m_iErrorCode and m_iRowsAffected are not declared here, so they
''' come from clsDBInteractionBase. This class supplies only the procedure names, the parameter
''' lists and the mapping from result row to fields.
''' </summary>
Public Class clsPersonal_FunktionStelle
    Inherits clsDBInteractionBase

#Region "Class Member Declarations"
    ''' <summary>
    ''' The fields use SqlTypes so a column can hold NULL. A field that is never set keeps the
    ''' structure's default, which is Null, and is sent to the procedure as a database NULL.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iBeziehungstypnr As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iPersonalNr As SqlInt32
    ''' <summary>
    ''' Primary key of the row. Insert fills it from the procedure's output parameter and SelectOne
    ''' loads it. Update, Delete and SelectOne send it as their identifying input.
    ''' </summary>
    Private m_iPersonal_FunktionStelleNr As SqlInt32
    Private m_iFunktionStelleNr As SqlInt32
    Private m_iSequenz As SqlInt32
    Private m_sBeschreibung As SqlString
#End Region ' Class Member Declarations

#Region "Constructor"
    ''' <summary>
    ''' Sets no fields, so every column starts as Null. Before SelectOne, Update or Delete, the
    ''' caller must at least set iPersonal_FunktionStelleNr.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region ' Constructor

#Region "Public Methods"
    ''' <summary>
    ''' Returns True on success and never returns False: every failure, including a non-OK error
    ''' code, ends in an exception.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_FunktionStelle_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Null fields go to the procedure as NULL. Every input field is sent, so an unset
            ' column is inserted as NULL, not skipped.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            ' Declared as VarChar with size 255, so SqlClient truncates a longer SqlString to 255
            ' characters before sending it.
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' Output parameter. The current field value only seeds the parameter as a SqlInt32;
            ' the procedure's value replaces the field after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_FunktionStelleNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' When the base class created the connection itself, it is opened here and closed in
            ' Finally. A provider-owned connection is assumed to be open already.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' The transaction must be attached before ExecuteNonQuery. SqlClient rejects a
                ' command without it while its connection has a pending local transaction.
                If m_cpMainConnectionProvider.bIsTransactionPending Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The affected row count is kept in the shared field for the caller; nothing here
            ' checks it.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' Output values are only available after execution. Because the parameter was seeded
            ' with a SqlInt32, Value comes back as SqlInt32. CInt then throws if the procedure
            ' left it NULL, and the Catch below wraps that failure.
            Me.m_iPersonal_FunktionStelleNr = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iPersonal_FunktionStelleNr").Value, SqlInt32)))
            Me.m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            ' The error-code exception is thrown inside the Try, so it reaches the caller wrapped
            ' by the Catch, with the procedure message as InnerException.
            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Personal_FunktionStelle_Insert' reported the ErrorCode: " & Me.m_iErrorCode.ToString)

            Return True
        Catch ex As Exception
            ' Every failure, from Open, execution, conversion or the error-code check, is rethrown
            ' under a single message naming class and method; the original is kept as
            ' InnerException.
            Throw New Exception("clsPersonal_FunktionStelle::Insert::Error occured.", ex)
        Finally
            ' Only a locally created connection is closed. A provider's connection stays open so
            ' its transaction can go on across several calls.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Sends every field, so each column of the row is overwritten with the object's current
    ''' values, Null fields included. Load with SelectOne first to keep the stored values of columns
    ''' you don't set.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_FunktionStelle_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Identifying key, marked non-nullable; the iPersonal_FunktionStelleNr property setter
            ' already refuses Null.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_FunktionStelleNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonalNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPersonalNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iFunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionStelleNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))

            ' Update reads no key back; only the error code comes out.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' Same conversion as in Insert: a NULL error code throws here and is wrapped.
            Me.m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Personal_FunktionStelle_Update' reported the ErrorCode: " & Me.m_iErrorCode.ToString)

            Return True
        Catch ex As Exception
            Throw New Exception("clsPersonal_FunktionStelle::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Sends only the key. The other fields are left as they were, so the object still holds the
    ''' deleted row's values afterwards.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Personal_FunktionStelle_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Key of the row to delete, taken from the field as last set or loaded.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_FunktionStelleNr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            Me.m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Personal_FunktionStelle_Delete' reported the ErrorCode: " & Me.m_iErrorCode.ToString)

            Return True
        Catch ex As Exception
            Throw New Exception("clsPersonal_FunktionStelle::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Returns the filled table and also copies its first row into the fields. A later Update then
    ''' writes back exactly what was loaded, plus any property changes made in between.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Personal_FunktionStelle_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim tblToReturn As New DataTable("Personal_FunktionStelle")
        Dim daToExecute As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Key of the row to read; every other column comes back through the result set.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPersonal_FunktionStelleNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPersonal_FunktionStelleNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' Fill reads the result set to the end and closes the reader, which SqlClient requires
            ' before output parameters hold their values. For this reason the error code is read
            ' only after this line.
            daToExecute.Fill(tblToReturn)

            Me.m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Personal_FunktionStelle_SelectOne' reported the ErrorCode: " & Me.m_iErrorCode.ToString)


            ' With no matching row the fields keep their previous values and an empty table is
            ' returned. Check Rows.Count, not the fields, to learn whether the row exists.
            If tblToReturn.Rows.Count > 0 Then
                ' The key column is cast without a DBNull test, so a NULL key in the result would
                ' fail the cast and be wrapped as an error.
                Me.m_iPersonal_FunktionStelleNr = CType(tblToReturn.Rows(0)("Personal_FunktionStelleNr"), Integer)
                ' Each nullable column follows one pattern. For example, PersonalNr DBNull becomes
                ' SqlInt32.Null, and PersonalNr 42 becomes the Integer 42, widened implicitly to
                ' SqlInt32 42.
                If tblToReturn.Rows(0)("PersonalNr") Is DBNull.Value Then
                    Me.m_iPersonalNr = SqlInt32.Null
                Else
                    Me.m_iPersonalNr = CType(tblToReturn.Rows(0)("PersonalNr"), Integer)
                End If
                If tblToReturn.Rows(0)("FunktionStelleNr") Is DBNull.Value Then
                    Me.m_iFunktionStelleNr = SqlInt32.Null
                Else
                    Me.m_iFunktionStelleNr = CType(tblToReturn.Rows(0)("FunktionStelleNr"), Integer)
                End If
                If tblToReturn.Rows(0)("Beschreibung") Is DBNull.Value Then
                    Me.m_sBeschreibung = SqlString.Null
                Else
                    Me.m_sBeschreibung = CType(tblToReturn.Rows(0)("Beschreibung"), String)
                End If
                If tblToReturn.Rows(0)("Sequenz") Is DBNull.Value Then
                    Me.m_iSequenz = SqlInt32.Null
                Else
                    Me.m_iSequenz = CType(tblToReturn.Rows(0)("Sequenz"), Integer)
                End If
                If tblToReturn.Rows(0)("Aktiv") Is DBNull.Value Then
                    Me.m_bAktiv = SqlBoolean.Null
                Else
                    ' A bit column arrives as Boolean; it is converted to SqlBoolean when
                    ' assigned.
                    Me.m_bAktiv = CType(tblToReturn.Rows(0)("Aktiv"), Boolean)
                End If
                If tblToReturn.Rows(0)("Erstellt_am") Is DBNull.Value Then
                    Me.m_daErstellt_am = SqlDateTime.Null
                Else
                    ' A datetime column arrives as DateTime and becomes a non-null SqlDateTime.
                    Me.m_daErstellt_am = CType(tblToReturn.Rows(0)("Erstellt_am"), DateTime)
                End If
                If tblToReturn.Rows(0)("Mutiert_am") Is DBNull.Value Then
                    Me.m_daMutiert_am = SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = CType(tblToReturn.Rows(0)("Mutiert_am"), DateTime)
                End If
                If tblToReturn.Rows(0)("Mutierer") Is DBNull.Value Then
                    Me.m_iMutierer = SqlInt32.Null
                Else
                    Me.m_iMutierer = CType(tblToReturn.Rows(0)("Mutierer"), Integer)
                End If
                If tblToReturn.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
                    Me.m_iBeziehungstypnr = SqlInt32.Null
                Else
                    Me.m_iBeziehungstypnr = CType(tblToReturn.Rows(0)("Beziehungstypnr"), Integer)
                End If
            End If

            ' The table is named Personal_FunktionStelle and has whatever columns the procedure
            ' returns. The mapping above expects every column it reads to be present, or the
            ' lookup throws.
            Return tblToReturn
        Catch ex As Exception
            Throw New Exception("clsPersonal_FunktionStelle::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
            daToExecute.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Returns every row the procedure yields, in a new table. Apart from the error code, no field
    ''' of this object is changed.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_Personal_FunktionStelle_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim tblToReturn As New DataTable("Personal_FunktionStelle")
        Dim daToExecute As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The output parameter is read after Fill, for the same reason as in SelectOne.
            daToExecute.Fill(tblToReturn)

            Me.m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlInt32(LLBLError.AllOk)) Then Throw New Exception("Stored Procedure 'pr_Personal_FunktionStelle_SelectAll' reported the ErrorCode: " & Me.m_iErrorCode.ToString)

            Return tblToReturn
        Catch ex As Exception
            Throw New Exception("clsPersonal_FunktionStelle::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
            daToExecute.Dispose()
        End Try
    End Function

#End Region  'Public Methods

#Region "Public Properties"
    ''' <summary>
    ''' Refuses Null because Update, Delete and SelectOne send this value as their non-nullable key.
    ''' Setting Null raises ArgumentOutOfRangeException at once, before any database call.
    ''' </summary>
    Public Property iPersonal_FunktionStelleNr() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            If Value.IsNull Then Throw New ArgumentOutOfRangeException("iPersonal_FunktionStelleNr", "iPersonal_FunktionStelleNr can't be NULL")
            m_iPersonal_FunktionStelleNr = Value
        End Set
        Get
            Return m_iPersonal_FunktionStelleNr
        End Get
    End Property
    ''' <summary>
    ''' This and the remaining setters accept Null without a check; a Null value reaches the
    ''' procedures as a database NULL.
    ''' </summary>
    Public Property iPersonalNr() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iPersonalNr = Value
        End Set
        Get
            Return m_iPersonalNr
        End Get
    End Property
    Public Property iFunktionStelleNr() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iFunktionStelleNr = Value
        End Set
        Get
            Return m_iFunktionStelleNr
        End Get
    End Property
    ''' <summary>
    ''' Values longer than 255 characters are stored here unchanged and truncated only when sent.
    ''' </summary>
    Public Property sBeschreibung() As SqlTypes.SqlString
        Set(ByVal Value As SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
        Get
            Return m_sBeschreibung
        End Get
    End Property
    Public Property iSequenz() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iSequenz = Value
        End Set
        Get
            Return m_iSequenz
        End Get
    End Property
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Set(ByVal Value As SqlTypes.SqlBoolean)
            m_bAktiv = Value
        End Set
        Get
            Return m_bAktiv
        End Get
    End Property
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Set(ByVal Value As SqlTypes.SqlDateTime)
            m_daErstellt_am = Value
        End Set
        Get
            Return m_daErstellt_am
        End Get
    End Property
    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Set(ByVal Value As SqlTypes.SqlDateTime)
            m_daMutiert_am = Value
        End Set
        Get
            Return m_daMutiert_am
        End Get
    End Property
    ''' <summary>
    ''' Like the other columns, it is sent unchanged by Insert and Update; no code here fills it in
    ''' automatically.
    ''' </summary>
    Public Property iMutierer() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iMutierer = Value
        End Set
        Get
            Return m_iMutierer
        End Get
    End Property
    Public Property iBeziehungstypnr() As SqlTypes.SqlInt32
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iBeziehungstypnr = Value
        End Set
        Get
            Return m_iBeziehungstypnr
        End Get
    End Property

#End Region ' Public Properties

End Class
