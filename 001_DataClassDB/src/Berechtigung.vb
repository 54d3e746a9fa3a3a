''' <summary>
''' Wraps the generated Berechtigung record class with screen-level operations. It can load one
''' record into the inherited fields, save, copy, add, soft-delete or hard-delete it, and call
''' stored procedures for management and ownership settings. Each record operation sets
''' cpMainConnectionProvider to conn and brackets the base call with conn.OpenConnection and
''' CloseConnection(True). The record's state stays in the inherited fields between calls. Get_Data,
''' or a non-zero Basenr, must set iBerechtigungNr before Save_Data, Delete_Data, Delete or the
''' stored-procedure methods act on a record. The stored-procedure methods open their own
''' SqlConnection from sConnectionString and report failures in a message box.
''' </summary>
Public Class Berechtigung
    Inherits DB.clsBerechtigung

    ''' <summary>
    ''' Holds the table returned by the last SelectOne in Get_Data; each load replaces it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set to True after Create_Copy or Add_New inserts a row; Save_Data, Delete_Data and Delete
    ''' set it back to False.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    ''' <summary>
    ''' Display text for the last editor, filled by Get_Data through Get_Mutierer.
    ''' </summary>
    Public Property MutiererText As String
        Set(value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property

    Public Sub Dispose()
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Builds display text for employee number nr by loading that employee through clsMitarbeiter
    ''' on conn. A found employee gives "Name Vorname, Tgnummer". A number with no row, e.g. 42,
    ''' gives "{42}", so an editor who no longer exists still shows its number. The helper object
    ''' and the result table are disposed before returning.
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Dim mitarbeiter As DB.clsMitarbeiter
        Dim resultat As DataTable
        Dim mutierertext As String

        'Bestimmen, ob der letzte Mutierer noch da ist:
        mitarbeiter = New DB.clsMitarbeiter
        mitarbeiter.cpMainConnectionProvider = conn
        mitarbeiter.iMitarbeiternr = nr
        resultat = mitarbeiter.SelectOne()
        If resultat.Rows.Count = 0 Then
            mutierertext = "{" & nr.ToString & "}"
        Else
            mutierertext = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString

        End If
        mitarbeiter.Dispose()
        resultat.Dispose()
        Return mutierertext
    End Function

    ''' <summary>
    ''' Loads record Nr into the inherited fields and into daten, then resolves the editor text. The
    ''' Get_Mutierer call runs after CloseConnection, so its lookup on conn happens outside the
    ''' open/close bracket used here. The function has no declared type and returns Nothing.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        Me.iBerechtigungNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' iMutierer.Value throws if the loaded row has a null editor, which leaves MutiererText
        ' unchanged.
        MutiererText = Get_Mutierer(Me.iMutierer.Value)
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the inherited fields back with Update. It first stamps Mitarbeiternr and the current
    ''' time, so each save records who changed the row and when. Nothing is assigned to the result,
    ''' so callers get 0.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        Me.iMutierer = Mitarbeiternr
        Me.daMutiert_am = Now
        conn.OpenConnection()
        Try
            Me.Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Inserts a copy of the record under a new key. With a non-zero Basenr the base record is
    ''' loaded first; with 0, whatever is already in the inherited fields is copied. Only the key,
    ''' the creation and change times and iMutierer are replaced; the other fields keep the loaded
    ''' values. Returns the new key.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        Dim nr As Long
        Dim keytable As DB.clsMyKey_Tabelle

        'Zuerst Datensätze der Basenr am Bildschirm bereitstellen:
        If Not Basenr = 0 Then
            Get_Data(Basenr)
        End If

        'Kopieren wie neuen Datensatz anlegen:
        keytable = New DB.clsMyKey_Tabelle
        keytable.cpMainConnectionProvider = conn
        ' get_dbkey returns a Long. CInt at the assignment below throws OverflowException for keys
        ' above Int32.MaxValue, before any insert happens.
        nr = keytable.get_dbkey("Berechtigung")
        keytable.Dispose()

        cpMainConnectionProvider = conn
        Me.iBerechtigungNr = CInt(nr)
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr
        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True

        Return CInt(nr)

    End Function

    ''' <summary>
    ''' Soft delete: clears bAktiv and updates the row instead of removing it. A record that is
    ''' already inactive is left untouched and the function exits early. In either case the result
    ''' is 0, because nothing is assigned to it. bAktiv.Value throws if the flag is null.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Not Basenr = 0 Then
            Get_Data(Basenr)
        End If
        If Not bAktiv.Value Then
            Exit Function
        End If
        cpMainConnectionProvider = conn
        bAktiv = New SqlTypes.SqlBoolean(False)
        daMutiert_am = Now
        iMutierer = Mitarbeiternr
        conn.OpenConnection()
        Try
            Me.Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Hard delete through the base class, ignoring bAktiv. With Basenr 0 it deletes the record
    ''' whose key is currently loaded. Always returns 0.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer
        If Not Basenr = 0 Then
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
        Return 0
    End Function

    ''' <summary>
    ''' Inserts a blank active record with a new key from the key table, empty texts, sequence 0,
    ''' parent 0, both timestamps set to now and iMutierer set to Mitarbeiternr. The inherited
    ''' fields then describe the new row, so Save_Data can follow without Get_Data. Returns the new
    ''' key.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim nr As Long
        Dim keytable As DB.clsMyKey_Tabelle

        keytable = New DB.clsMyKey_Tabelle
        keytable.cpMainConnectionProvider = conn
        nr = keytable.get_dbkey("Berechtigung")
        keytable.Dispose()
        Me.iBerechtigungNr = CInt(nr)
        Me.sBeschreibung = ""
        Me.sBezeichnung = ""
        Me.iSequenz = 0
        Me.bAktiv = True
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr
        cpMainConnectionProvider = conn
        iParentID = 0
        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Add_New = CInt(nr)
    End Function

    ''' <summary>
    ''' Returns the key currently held in the fields; throws if iBerechtigungNr is null, for example
    ''' before any load.
    ''' </summary>
    Public Function Get_Keyvalue() As Integer
        Get_Keyvalue = Me.iBerechtigungNr.Value
    End Function

    ''' <summary>
    ''' Calls sp_getset_verwaltung_mit for this record with Fnkt 1 and zero secondary keys. It
    ''' returns column 0 of the first row, or -99 when no row comes back. Any exception is shown in
    ''' a message box and the function falls through, returning 0. That includes a DBNull in that
    ''' cell failing CInt and a missing result set.
    ''' </summary>
    Public Function Get_Verwaltung_mit() As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_verwaltung_mit"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "Berechtigung"
        ' iBerechtigungNr.Value is read before the Try, so a null key throws to the caller instead
        ' of reaching the message box.
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = 0
        MyCommand.Parameters(3).Value = 0
        MyCommand.Parameters(4).Value = 1
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            ' The connection string is set inside the Try, so a bad string is caught like any
            ' other failure.
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
            If MyDataset.Tables(0).Rows.Count > 0 Then
                Return CInt(MyDataset.Tables(0).Rows(0).Item(0))
            Else
                Return -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same call pattern as Get_Verwaltung_mit, against sp_getset_verwaltung_Durch: -99 for no
    ''' rows, 0 after a reported exception.
    ''' </summary>
    Public Function Get_Verwaltung_Durch() As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_verwaltung_Durch"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "Berechtigung"
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = 0
        MyCommand.Parameters(3).Value = 0
        MyCommand.Parameters(4).Value = 1
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
            If MyDataset.Tables(0).Rows.Count > 0 Then
                Return CInt(MyDataset.Tables(0).Rows(0).Item(0))
            Else
                Return -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

    End Function

    Public Function Set_Verwaltung_mit(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim resultat As Integer
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_verwaltung_mit"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "berechtigung"
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = Keyvalue
        MyCommand.Parameters(3).Value = keyvalue1
        MyCommand.Parameters(4).Value = 2
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

        Return resultat
    End Function

    ''' <summary>
    ''' Counterpart of Set_Verwaltung_mit for sp_getset_verwaltung_durch, returning 0 in every case.
    ''' </summary>
    Public Function Set_Verwaltung_Durch(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim resultat As Integer
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_verwaltung_durch"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "berechtigung"
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = Keyvalue
        MyCommand.Parameters(3).Value = keyvalue1
        MyCommand.Parameters(4).Value = 2
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

        Return resultat
    End Function

    ''' <summary>
    ''' Reads through sp_getset_Dateneigentuemer with Fnkt 1, under the same rules as
    ''' Get_Verwaltung_mit: the first cell as Integer, -99 for no rows, 0 after a reported
    ''' exception.
    ''' </summary>
    Public Function Get_Dateneigentuemer() As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_Dateneigentuemer"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "Berechtigung"
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = 0
        MyCommand.Parameters(3).Value = 0
        MyCommand.Parameters(4).Value = 1
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
            If MyDataset.Tables(0).Rows.Count > 0 Then
                Return CInt(MyDataset.Tables(0).Rows(0).Item(0))
            Else
                Return -99
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes Keyvalue and keyvalue1 through sp_getset_Dateneigentuemer with Fnkt 2 and returns 0
    ''' in every case, as Set_Verwaltung_mit does.
    ''' </summary>
    Public Function Set_Dateneigentuemer(Keyvalue As Integer, keyvalue1 As Integer) As Integer
        Dim MyCommand As New SqlClient.SqlCommand
        Dim resultat As Integer
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_getset_Dateneigentuemer"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        MyCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "Berechtigung"
        MyCommand.Parameters(1).Value = iBerechtigungNr.Value
        MyCommand.Parameters(2).Value = Keyvalue
        MyCommand.Parameters(3).Value = keyvalue1
        MyCommand.Parameters(4).Value = 2
        MyCommand.Parameters(5).Value = Mitarbeiternr
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

        Return resultat
    End Function

    ''' <summary>
    ''' Returns the first table produced by sp_get_Parentvalues for object type Berechtigung and the
    ''' given parentid. On an exception the message box is shown and Nothing is returned.
    ''' </summary>
    Public Function Get_ParentValues(parentid As Integer) As DataTable
        Dim MyCommand As New SqlClient.SqlCommand
        Dim myconnection As New SqlClient.SqlConnection
        Dim myadapter As New SqlClient.SqlDataAdapter("", myconnection)
        Dim MyDataset As New DataSet

        MyCommand.CommandText = "sp_get_Parentvalues"
        MyCommand.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        MyCommand.Parameters.Add("@parentid", SqlDbType.Int, 4)
        MyCommand.Parameters(0).Value = "Berechtigung"
        MyCommand.Parameters(1).Value = parentid
        MyCommand.CommandType = CommandType.StoredProcedure
        MyCommand.Connection = myconnection
        Try
            myconnection.ConnectionString = sConnectionString
            myconnection.Open()
            myadapter.SelectCommand = MyCommand
            myadapter.Fill(MyDataset)
            Return MyDataset.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myconnection.Close()
            myadapter.Dispose()
            MyDataset.Dispose()
            MyCommand.Dispose()
        End Try

    End Function

End Class
