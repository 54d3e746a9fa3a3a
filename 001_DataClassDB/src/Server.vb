''' <summary>
''' Wraps the generated server data class so a form can load, save, copy, soft-delete, hard-delete
''' and create one server record at a time. Each of these points the base class at the shared
''' Globals.conn and opens and closes it around a single base call. Get_Data fills daten and then
''' turns the stored editor number into MutiererText through Get_Mutierer, while saving, copying,
''' creating and soft-deleting first stamp the change time and Globals.Mitarbeiternr. New keys come
''' from the key table under the name "Server". The stored-procedure functions instead open their
''' own SqlConnection from Globals.sConnectionString and pass "Server" with the current iServerNr,
''' so a record must be loaded or created before they are called.
''' </summary>
Public Class Server : Inherits DB.clsServer
    ''' <summary>
    ''' Holds the table returned by the most recent Get_Data; each load replaces it rather than
    ''' adding rows.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set True by Create_Copy and Add_New, and reset to False by Save_Data, Delete and a soft
    ''' delete that actually writes, so it tells whether the current key came from an insert since
    ''' the last other write.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
#Region "Mutierer"
    Private mMutierer As String
    ''' <summary>
    ''' Display text for the last editor, filled only by Get_Data; Save_Data changes iMutierer but
    ''' not this text, so after a save it still shows the editor as loaded.
    ''' </summary>
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Value As String)
            mMutierer = Value
        End Set
    End Property
#End Region

Public Sub Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up an employee over Globals.conn without opening it here, then reads the fields
    ''' SelectOne filled on the helper object and formats them as name, first name, comma, Tgnummer.
    ''' When no row is found the number is returned in braces, e.g. 42 gives "{42}".
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Dim mitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        mitarbeiter.cpMainConnectionProvider = Globals.conn
        mitarbeiter.iMitarbeiternr = nr
        tbl = mitarbeiter.SelectOne
        If tbl.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If
        ' Both the helper object and the returned table are disposed before leaving; only the
        ' formatted string survives the call.
        mitarbeiter.Dispose()
        tbl.Dispose()
    End Function

    ''' <summary>
    ''' Loads record Nr into the base class fields and into daten. The connection is closed in
    ''' Finally even when SelectOne throws, and the editor lookup runs only after that close.
    ''' </summary>
    Public Function Get_Data(Nr As Integer)
        cpMainConnectionProvider = Globals.conn
        iServerNr = Nr
        Globals.conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function
    ''' <summary>
    ''' Stamps the current employee and time on the object and writes all current field values with
    ''' Update, so the object should hold a loaded or inserted record before this is called.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = Globals.conn
        iMutierer = Globals.Mitarbeiternr
        daMutiert_am = Now
        Globals.conn.OpenConnection()
        Try
            Update()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With a nonzero Basenr the source record is loaded first; with 0 the values already on the
    ''' object are copied as they are. Only the key, both timestamps and the editor are replaced
    ''' before the insert, so description, designation, sequence and active flag carry over. The
    ''' returned value is the key from the key table, e.g. if get_dbkey returns 17 the copy is
    ''' inserted as 17 and 17 is returned.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        Dim kTable As New db.clsMyKey_Tabelle
        kTable.cpMainConnectionProvider = Globals.conn
        ' The key is fetched before Globals.conn is opened; the key table object only receives the
        ' connection provider.
        Dim keyvalue As Long = kTable.get_dbkey("Server")
        kTable.Dispose()
        cpMainConnectionProvider = Globals.conn
        iServerNr = keyvalue
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        Globals.conn.OpenConnection()
        Try
            insert()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Create_Copy = keyvalue
    End Function
    ''' <summary>
    ''' Soft delete: bAktiv is cleared and the row is updated instead of removed.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        ' An already inactive record leaves at once, with no database write and Neuer_Datensatz
        ' unchanged.
        If bAktiv.Value = False Then Exit Function
        cpMainConnectionProvider = Globals.conn
        bAktiv = False
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        Globals.conn.OpenConnection()
        Try
            Update()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Removes the row for good. With Basenr 0 it acts on whatever key the object currently holds.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        Try
            ' MyBase is needed because this class declares its own Delete, so an unqualified call
            ' would run this method again.
            MyBase.Delete()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts an empty, active record with sequence 1 under a fresh key from the key table and
    ''' returns that key. Errors from insert are not caught here, unlike the Add_New of the link
    ''' class, but the connection is still closed in Finally.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim kTable As New db.clsMyKey_Tabelle
        kTable.cpMainConnectionProvider = Globals.conn
        Dim keyvalue As Long = kTable.get_dbkey("Server")
        kTable.Dispose()
        iServerNr = keyvalue
        sBeschreibung = ""
        sBezeichnung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        Try
            insert()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Add_New = keyvalue
    End Function
    ''' <summary>
    ''' Reads iServerNr.Value, so it needs a record that has been loaded or inserted.
    ''' </summary>
    Public Function Get_Keyvalue() As Integer
        Return iServerNr.Value
    End Function
    Public Function Get_Verwaltung_mit() As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_verwaltung_mit"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = 0
        ref_command.Parameters(3).Value = 0
        ' The Get functions send 1 here, and the matching Set functions send 2 to the same
        ' procedure.
        ref_command.Parameters(4).Value = 1
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ' A separate connection from Globals.sConnectionString is used here, so this call
            ' neither needs nor changes the open state of Globals.conn.
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
            ' E.g. a first row holding 5 gives 5, and an empty result set gives -99.
            If ref_DS.Tables(0).Rows.Count > 0 Then
                Get_Verwaltung_mit = CType(ref_DS.Tables(0).Rows(0).Item(0), Long)
            Else
                Get_Verwaltung_mit = -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs after success and after an error alike, so the connection, adapter, data set
            ' and command are all released on every path.
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same parameters and results as Get_Verwaltung_mit, but against sp_getset_verwaltung_Durch:
    ''' -99 when there are no rows and 0 after a shown error.
    ''' </summary>
    Public Function Get_Verwaltung_Durch() As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_verwaltung_Durch"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = 0
        ref_command.Parameters(3).Value = 0
        ref_command.Parameters(4).Value = 1
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
            If ref_DS.Tables(0).Rows.Count > 0 Then
                Get_Verwaltung_Durch = CType(ref_DS.Tables(0).Rows(0).Item(0), Long)
            Else
                Get_Verwaltung_Durch = -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    Public Function Set_Verwaltung_mit(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_verwaltung_mit"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = Keyvalue
        ref_command.Parameters(3).Value = keyvalue1
        ref_command.Parameters(4).Value = 2
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Write counterpart of Get_Verwaltung_Durch, using the same parameter layout as
    ''' Set_Verwaltung_mit against sp_getset_verwaltung_durch.
    ''' </summary>
    Public Function Set_Verwaltung_Durch(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_verwaltung_durch"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = Keyvalue
        ref_command.Parameters(3).Value = keyvalue1
        ref_command.Parameters(4).Value = 2
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    Public Function Get_Dateneigentuemer() As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_Dateneigentuemer"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = 0
        ref_command.Parameters(3).Value = 0
        ref_command.Parameters(4).Value = 1
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
            If ref_DS.Tables(0).Rows.Count > 0 Then
                Get_Dateneigentuemer = CType(ref_DS.Tables(0).Rows(0).Item(0), Long)
            Else
                Get_Dateneigentuemer = -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    Public Function Set_Dateneigentuemer(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_getset_Dateneigentuemer"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        ref_command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = iServerNr.Value
        ref_command.Parameters(2).Value = Keyvalue
        ref_command.Parameters(3).Value = keyvalue1
        ref_command.Parameters(4).Value = 2
        ref_command.Parameters(5).Value = Globals.Mitarbeiternr
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Unlike the other procedure calls, this one ignores the current key. It sends "Server" and
    ''' the given parentid to sp_get_Parentvalues and returns the first result table, or Nothing
    ''' after an error has been shown.
    ''' </summary>
    Public Function Get_ParentValues(parentid As Integer) As DataTable
        Dim ref_command As New SqlClient.SqlCommand
        Dim ref_connect As New SqlClient.SqlConnection
        Dim ref_Adapter As New SqlClient.SqlDataAdapter("", ref_connect)
        Dim ref_DS As New DataSet
        ref_command.CommandText = "sp_get_Parentvalues"
        ref_command.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        ref_command.Parameters.Add("@parentid", SqlDbType.Int, 4)
        ref_command.Parameters(0).Value = "Server"
        ref_command.Parameters(1).Value = parentid
        ref_command.CommandType = CommandType.StoredProcedure
        ref_command.Connection = ref_connect
        Try
            ref_connect.ConnectionString = Globals.sConnectionString
            ref_connect.Open()
            ref_Adapter.SelectCommand = ref_command
            ref_Adapter.Fill(ref_DS)
            Return ref_DS.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ref_connect.Close()
            ref_Adapter.Dispose()
            ref_DS.Dispose()
            ref_command.Dispose()
        End Try
    End Function
End Class
