''' <summary>
''' Class clsVerwaltung_Mit_Server.
''' </summary>
Public Class clsVerwaltung_Mit_Server : Inherits clsDBInteractionBase

#Region "Class Member Declarations"
   ''' <summary>
   ''' One instance holds the values of one Verwaltung_Mit_Server row. SqlTypes are used so that a
   ''' Null member stands for database NULL in both directions. Each CRUD method builds and disposes
   ''' its own stored procedure command.
   ''' </summary>
   Private m_bAktiv As SqlTypes.SqlBoolean
   Private m_daErstellt_am, m_daMutiert_am As SqlTypes.SqlDateTime
   Private m_iBeziehungstypnr, m_iMutierer, m_iVerwaltung_MitNr, m_iVerwaltung_Mit_ServerNr,
          m_iServerNr, m_iSequenz As SqlTypes.SqlInt32
   Private m_sBeschreibung As SqlTypes.SqlString
#End Region


#Region "Public Sub New Definitions"
   Public Sub New()
      MyBase.New()
   End Sub
#End Region


#Region "Public Insert, Update, Delete, SelectOne, SelectAll Function Definitions"


   ''' <summary>
   ''' Inserts a clsVerwaltung_Mit_Server record into the database.
   ''' </summary>
   ''' <remarks>Insert uses the Stored Procedure pr_Verwaltung_Mit_Server_Insert to perform the 
   ''' insertion. Certain primary key types, ie int identity column, will be automatically updated within
   ''' this object to the their new values assigned in the database.  If m_bMainConnectionIsCreatedLocal [True],
   ''' A new connection to the database will be opened and closed after the operation is complete, regardless of 
   ''' any error that may result. The values for the respective Parameter Members of this object will be 
   ''' used during the insert.</remarks>
   Public Overrides Function Insert() As Boolean
      ' The insert sends every column except the key. The key comes back as an output parameter,
      ' and @iErrorCode reports a procedure-level failure.
      Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Server_Insert]"
      cmdToExecute.CommandType = CommandType.StoredProcedure
      cmdToExecute.Connection = m_scoMainConnection


      Try
         '
         ' Add Parameters to SPROC
         '
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
         ' The key is Output only, so whatever the member holds before the call is not sent. It is
         ' replaced by the value the procedure returns.
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Mit_ServerNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_ServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

         '
         'Connection automatisch öffnen und schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            ' A locally created connection is opened and closed around this one call. A provider's
            ' connection must already be open. The command is enlisted in the provider's pending
            ' transaction, because SqlClient refuses to run a command on a connection with an
            ' active transaction unless that transaction is set on the command.
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending = True Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         ' Only @iErrorCode is checked afterwards. The row count is stored but not tested.
         m_iRowsAffected = cmdToExecute.ExecuteNonQuery
         '
         ' Get Output Parameters
         '
         m_iVerwaltung_Mit_ServerNr = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iVerwaltung_Mit_ServerNr").Value, SqlTypes.SqlInt32).Value)
         m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32).Value)
         ' Any nonzero code counts as failure. The code is put into the message text.
         If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
            Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Server_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
         End If
         Return (True)
      Catch ex As Exception
         ' Every failure, including the error-code exception above, is rewrapped with the same
         ' generic text. The real cause is in InnerException.
         Throw New Exception("clsVerwaltung_Mit_Server::Insert::Error occured.", ex)
      Finally
         '
         ' Automatisch Connection schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            ' Only a locally created connection is closed here. A provider's connection stays open
            ' for the caller, who owns it.
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
      End Try
   End Function


   ''' <summary>
   ''' Updates a single clsVerwaltung_Mit_Server record in the database.
   ''' </summary>
   ''' <remarks>Update uses the Stored Procedure pr_Verwaltung_Mit_Server_Update to perform the 
   ''' update. If m_bMainConnectionIsCreatedLocal [True],
   ''' A new connection to the database will be opened and closed after the operation is complete, regardless of 
   ''' any error that may result. The values for the respective Parameter Members of this object will be 
   ''' used during the update.</remarks>
   Public Overrides Function Update() As Boolean
      Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Server_Update]"
      cmdToExecute.CommandType = CommandType.StoredProcedure
      cmdToExecute.Connection = m_scoMainConnection

      Try
         '
         ' Add Parameters to SPROC
         '
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Mit_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_ServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_MitNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_MitNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iServerNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iSequenz", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSequenz))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iBeziehungstypnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iBeziehungstypnr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

         '
         'Connection automatisch öffnen und schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending = True Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         ' A key that matches no row is not treated as an error here unless the procedure sets
         ' @iErrorCode.
         m_iRowsAffected = cmdToExecute.ExecuteNonQuery
         '
         ' Get Output Parameters
         '
         m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32).Value)
         If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
            Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Server_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
         End If
         Return (True)
      Catch ex As Exception
         Throw New Exception("clsVerwaltung_Mit_Server::Update::Error occured.", ex)
      Finally
         '
         ' Automatisch Connection schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
      End Try
   End Function


   ''' <summary>
   ''' Deletes a single clsVerwaltung_Mit_Server record from the database.
   ''' </summary>
   ''' <remarks>Delete uses the Stored Procedure pr_Verwaltung_Mit_Server_Delete to perform the 
   ''' Delete. If m_bMainConnectionIsCreatedLocal [True],
   ''' A new connection to the database will be opened and closed after the operation is complete, regardless of 
   ''' any error that may result. The values for the respective Parameter Members of this object will be 
   ''' used during the delete.</remarks>
   Public Overrides Function Delete() As Boolean
      Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Server_Delete]"
      cmdToExecute.CommandType = CommandType.StoredProcedure
      cmdToExecute.Connection = m_scoMainConnection


      Try
         '
         ' Add Parameters to SPROC
         '
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Mit_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_ServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
         '
         'Connection automatisch öffnen und schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending = True Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         m_iRowsAffected = cmdToExecute.ExecuteNonQuery
         '
         ' Get Output Parameters
         '
         m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32).Value)
         If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
            Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Server_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
         End If
         Return (True)
      Catch ex As Exception
         Throw New Exception("clsVerwaltung_Mit_Server::Delete::Error occured.", ex)
      Finally
         '
         ' Automatisch Connection schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
      End Try
   End Function


   ''' <summary>
   ''' Selects a single Record and fills a datatable.
   ''' </summary>
   ''' <remarks>SelectOne uses the Stored Procedure pr_Verwaltung_Mit_Server_SelectOne to perform the 
   ''' selection of a single record, filling a datatable with the values retrieved. If m_bMainConnectionIsCreatedLocal [True],
   ''' A new connection to the database will be opened and closed after the operation is complete, regardless of 
   ''' any error that may result. The values of the respective member variables of this object will be 
   ''' used during the select. A DataTable object is instantiated and filled with any values retrieved from
   ''' the select operation.  In the event that the select retrieves 0 rows, the DataTable will still be
   ''' instantiated and returned empty. This Datattable object is then returned to the caller. If a row
   ''' is retrieved, its values are copied into the members of this object.</remarks>
   Public Overrides Function SelectOne() As DataTable
      Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Server_SelectOne]"
      cmdToExecute.CommandType = CommandType.StoredProcedure

      ' The DataTable is created before the try block, so a select returning no rows still yields
      ' an empty table.
      Dim dt As DataTable = New DataTable("Verwaltung_Mit_Server")
      Dim dap As SqlClient.SqlDataAdapter
      dap = New SqlClient.SqlDataAdapter(cmdToExecute)
      ' Assigning the connection after building the adapter works because the adapter holds this
      ' same command object.
      cmdToExecute.Connection = m_scoMainConnection

      Try
         '
         ' Add Parameters to SPROC
         '
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerwaltung_Mit_ServerNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iVerwaltung_Mit_ServerNr))
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
         '
         'Connection automatisch öffnen und schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending = True Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         ' Fill leaves an already opened connection open, so the Finally block below still decides
         ' whether it is closed.
         dap.Fill(dt)
         '
         ' Check for errors caused by the Stored Procedure
         '
         m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32).Value)
         If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
            Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Server_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
         End If
         '
         ' Copy returned values from row One of datatable into member variables
         '
         If dt.Rows.Count > 0 Then
            ' The key column is read without a DBNull check, so a NULL key would throw an
            ' InvalidCastException, which is wrapped as a SelectOne error.
            m_iVerwaltung_Mit_ServerNr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("Verwaltung_Mit_ServerNr"), Integer))
            ' Each nullable column maps DBNull to the matching SqlType Null, so a later Update
            ' writes NULL back instead of a default value.
            If dt.Rows(0)("Verwaltung_MitNr") Is DBNull.Value Then
               m_iVerwaltung_MitNr = SqlTypes.SqlInt32.Null
            Else
               m_iVerwaltung_MitNr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("Verwaltung_MitNr"), Integer))
            End If
            If dt.Rows(0)("ServerNr") Is DBNull.Value Then
               m_iServerNr = SqlTypes.SqlInt32.Null
            Else
               m_iServerNr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("ServerNr"), Integer))
            End If
            If dt.Rows(0)("Beschreibung") Is DBNull.Value Then
               m_sBeschreibung = SqlTypes.SqlString.Null
            Else
               m_sBeschreibung = New SqlTypes.SqlString(CType(dt.Rows(0)("Beschreibung"), String))
            End If
            If dt.Rows(0)("Sequenz") Is DBNull.Value Then
               m_iSequenz = SqlTypes.SqlInt32.Null
            Else
               m_iSequenz = New SqlTypes.SqlInt32(CType(dt.Rows(0)("Sequenz"), Integer))
            End If
            If dt.Rows(0)("Aktiv") Is DBNull.Value Then
               m_bAktiv = SqlTypes.SqlBoolean.Null
            Else
               m_bAktiv = New SqlTypes.SqlBoolean(CType(dt.Rows(0)("Aktiv"), Boolean))
            End If
            If dt.Rows(0)("Erstellt_am") Is DBNull.Value Then
               m_daErstellt_am = SqlTypes.SqlDateTime.Null
            Else
               m_daErstellt_am = New SqlTypes.SqlDateTime(CType(dt.Rows(0)("Erstellt_am"), Date))
            End If
            If dt.Rows(0)("Mutiert_am") Is DBNull.Value Then
               m_daMutiert_am = SqlTypes.SqlDateTime.Null
            Else
               m_daMutiert_am = New SqlTypes.SqlDateTime(CType(dt.Rows(0)("Mutiert_am"), Date))
            End If
            If dt.Rows(0)("Mutierer") Is DBNull.Value Then
               m_iMutierer = SqlTypes.SqlInt32.Null
            Else
               m_iMutierer = New SqlTypes.SqlInt32(CType(dt.Rows(0)("Mutierer"), Integer))
            End If
            If dt.Rows(0)("Beziehungstypnr") Is DBNull.Value Then
               m_iBeziehungstypnr = SqlTypes.SqlInt32.Null
            Else
               m_iBeziehungstypnr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("Beziehungstypnr"), Integer))
            End If
         End If
         Return (dt)
      Catch ex As Exception
         Throw New Exception("clsVerwaltung_Mit_Server::SelectOne::Error occured.", ex)
      Finally
         '
         ' Automatisch Connection schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
         dap.Dispose()
      End Try
   End Function


   ''' <summary>
   ''' Selects the whole table.
   ''' </summary>
   ''' <remarks>SelectAll uses the Stored Procedure pr_Verwaltung_Mit_Server_SelectAll to perform the 
   ''' selection of all records, filling a datatable with the values retrieved. If m_bMainConnectionIsCreatedLocal [True],
   ''' A new connection to the database will be opened and closed after the operation is complete, regardless of 
   ''' any error that may result. A DataTable object is instantiated and filled with any values retrieved from
   ''' the select operation.  In the event that the select retrieves 0 rows, the DataTable will still be
   ''' instantiated and returned empty. This Datattable object is then returned to the caller.</remarks>
   Public Overrides Function SelectAll() As DataTable
      Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Verwaltung_Mit_Server_SelectAll]"
      cmdToExecute.CommandType = CommandType.StoredProcedure

      ' SelectAll only returns the table. Unlike SelectOne, it never changes the member values.
      Dim dt As DataTable = New DataTable("Verwaltung_Mit_Server")
      Dim dap As SqlClient.SqlDataAdapter
      dap = New SqlClient.SqlDataAdapter(cmdToExecute)
      cmdToExecute.Connection = m_scoMainConnection

      Try
         '
         ' Add Parameters to SPROC
         '
         cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
         '
         'Connection automatisch öffnen und schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending = True Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         dap.Fill(dt)
         '
         ' Check for errors caused by the Stored Procedure
         '
         m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32).Value)
         ' The error code is checked after the table is filled, so a nonzero code discards the
         ' filled rows by throwing.
         If Not (m_iErrorCode.Equals(New SqlTypes.SqlInt32(LLBLError.AllOk))) Then
            Throw New Exception("Stored Procedure 'pr_Verwaltung_Mit_Server_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
         End If
         Return (dt)
      Catch ex As Exception
         Throw New Exception("clsVerwaltung_Mit_Server::SelectAll::Error occured.", ex)
      Finally
         '
         ' Automatisch Connection schliessen?
         '
         If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
         dap.Dispose()
      End Try
   End Function


#End Region


#Region "Class Property Declarations"
   ''' <summary>
   ''' Key of the row. It is sent to Update, Delete and SelectOne, and Insert overwrites it with the
   ''' new key.
   ''' </summary>
   Public Property iVerwaltung_Mit_ServerNr() As SqlTypes.SqlInt32
      Get
         Return m_iVerwaltung_Mit_ServerNr
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         ' Only the key setter rejects Null. Every other property accepts Null and passes it on as
         ' database NULL.
         If Value.IsNull Then
            Throw New ArgumentOutOfRangeException("iVerwaltung_Mit_ServerNr", "iVerwaltung_Mit_ServerNr can't be NULL")
         Else
            m_iVerwaltung_Mit_ServerNr = Value
         End If
      End Set
   End Property


   Public Property iVerwaltung_MitNr() As SqlTypes.SqlInt32
      Get
         Return m_iVerwaltung_MitNr
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         m_iVerwaltung_MitNr = Value
      End Set
   End Property


   Public Property iServerNr() As SqlTypes.SqlInt32
      Get
         Return m_iServerNr
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         m_iServerNr = Value
      End Set
   End Property


   Public Property sBeschreibung() As SqlTypes.SqlString
      Get
         Return m_sBeschreibung
      End Get
      Set(ByVal Value As SqlTypes.SqlString)
         m_sBeschreibung = Value
      End Set
   End Property


   Public Property iSequenz() As SqlTypes.SqlInt32
      Get
         Return m_iSequenz
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         m_iSequenz = Value
      End Set
   End Property


   ''' <summary>
   ''' Aktiv distinguishes active from deactivated rows. Delete removes the row regardless of this
   ''' flag.
   ''' </summary>
   Public Property bAktiv() As SqlTypes.SqlBoolean
      Get
         Return m_bAktiv
      End Get
      Set(ByVal Value As SqlTypes.SqlBoolean)
         m_bAktiv = Value
      End Set
   End Property


   ''' <summary>
   ''' Set by the caller before Insert. Update also sends it, so it must hold the loaded value to
   ''' stay unchanged.
   ''' </summary>
   Public Property daErstellt_am() As SqlTypes.SqlDateTime
      Get
         Return m_daErstellt_am
      End Get
      Set(ByVal Value As SqlTypes.SqlDateTime)
         m_daErstellt_am = Value
      End Set
   End Property


   Public Property daMutiert_am() As SqlTypes.SqlDateTime
      Get
         Return m_daMutiert_am
      End Get
      Set(ByVal Value As SqlTypes.SqlDateTime)
         m_daMutiert_am = Value
      End Set
   End Property


   Public Property iMutierer() As SqlTypes.SqlInt32
      Get
         Return m_iMutierer
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         m_iMutierer = Value
      End Set
   End Property


   Public Property iBeziehungstypnr() As SqlTypes.SqlInt32
      Get
         Return m_iBeziehungstypnr
      End Get
      Set(ByVal Value As SqlTypes.SqlInt32)
         m_iBeziehungstypnr = Value
      End Set
   End Property


#End Region
End Class
