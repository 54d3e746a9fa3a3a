''' <summary>
''' Wraps the generated platform record class with record lifecycle operations and
''' structure-management calls. Each lifecycle method points cpMainConnectionProvider at conn, sets
''' key or audit fields on the inherited properties, and wraps one SelectOne, Insert, Update or
''' Delete call in OpenConnection and CloseConnection(True). New keys come from
''' clsMyKey_Tabelle.get_dbkey, and each write stamps Mitarbeiternr and the current time. The region
''' methods do not use conn: they open their own SqlConnection from sConnectionString and call
''' stored procedures keyed by the current iPlattformNr, so Get_Data, Add_New or Create_Copy must
''' have set that key first.
''' </summary>
Public Class Plattform
    Inherits _DataClass.DB.clsPlattform
    ''' <summary>
    ''' Holds the table returned by the last Get_Data; no other method here reassigns it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' True right after Add_New or Create_Copy inserts a row; Save_Data, Delete and an actually
    ''' performed Delete_Data reset it to False.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Builds display text for an employee number through a separate clsMitarbeiter on the same
    ''' conn; SelectOne loads the row into that object's properties, which are then concatenated as
    ''' "Name Vorname, Tgnummer", while an unknown number such as 42 yields "{42}".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter()
        Dim table As DataTable
        mitarbeiter.cpMainConnectionProvider = conn
        mitarbeiter.iMitarbeiternr = nr
        table = mitarbeiter.SelectOne
        If table.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If
        ' Only the built string leaves this method; the helper object and its table are both
        ' disposed here.
        mitarbeiter.Dispose()
        table.Dispose()
    End Function
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property
    ''' <summary>
    ''' Loads record Nr into the inherited properties, keeps the table in daten and resolves
    ''' iMutierer into MutiererText; the copy and delete methods call it when given a nonzero
    ''' Basenr. The return value is always Nothing.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iPlattformNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            ' Closing in Finally releases the connection even when SelectOne throws; every
            ' lifecycle method below uses the same bracket.
            conn.CloseConnection(True)
        End Try
        ' Runs only after the load, because iMutierer holds the loaded editor number only once
        ' SelectOne has filled the properties.
        MutiererText = Get_Mutierer(Me.iMutierer.Value)

        Return Nothing
    End Function
    ''' <summary>
    ''' Writes the currently held property values back with Update, stamping editor and time first
    ''' so the audit fields describe this save; it relies on a key already set by Get_Data, Add_New
    ''' or Create_Copy.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        iMutierer = Mitarbeiternr
        daMutiert_am = Now
        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Duplicates a record: a nonzero Basenr is loaded first, while 0 copies whatever the
    ''' properties already hold. Only the key, both timestamps and iMutierer are replaced;
    ''' Beschreibung, Bezeichnung, iSequenz and bAktiv are carried over, so copying an inactive
    ''' record gives an inactive copy.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        Dim key As New _DataClass.DB.clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        ' Uses the same key name as Add_New, so copies and new rows draw their numbers from one
        ' source.
        Dim keyvalue As Long = key.get_dbkey("Plattform")
        key.Dispose()

        ''Daten speichern
        cpMainConnectionProvider = conn
        ' From here on the object refers to the new row, so a later Save_Data updates the copy
        ' rather than the source record.
        iPlattformNr = keyvalue
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr
        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True


        Return keyvalue
    End Function
    ''' <summary>
    ''' Soft delete: the row stays in the table and is only flagged inactive through Update, unlike
    ''' Delete below, which removes it.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        ' An already inactive record exits before any write, so no audit stamp is set,
        ' Neuer_Datensatz is left unchanged and the function returns the default 0.
        If bAktiv.Value = False Then Exit Function

        ''Daten speichern
        cpMainConnectionProvider = conn
        bAktiv = False
        daMutiert_am = Now
        iMutierer = Mitarbeiternr
        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False

    End Function
    ''' <summary>
    ''' Removes the row through the base Delete for whatever key is held; with Basenr 0 that is the
    ''' record last loaded or created on this object.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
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
    End Function
    ''' <summary>
    ''' Inserts a blank active row with a fresh key, empty texts and iSequenz 1, and returns the
    ''' key; the object then holds that row, so edits followed by Save_Data update it.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim key As New _DataClass.DB.clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        Dim keyvalue As Long = key.get_dbkey("Plattform")
        key.Dispose()
        iPlattformNr = keyvalue
        sBeschreibung = ""
        sBezeichnung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr
        ''Daten speichern
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return keyvalue
    End Function
    Public Function Get_Keyvalue() As Integer
        ' Reads .Value of the nullable-style key property, so a record must have been loaded or
        ' created beforehand.
        Return iPlattformNr.Value
    End Function
#Region "Strukturverwaltung"
    Public Function Get_Verwaltung_mit() As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_verwaltung_mit"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = 0  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = 0  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 1 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            ' A separate connection built from sConnectionString is used rather than conn, so
            ' these calls do not depend on conn being open.
            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)


            If dsDB.Tables(0).Rows.Count > 0 Then

                Return CType(dsDB.Tables(0).Rows(0).Item(0), Integer)

            Else


                Return -99

            End If

        Catch ex As Exception

            ' Any exception only shows a message box; after Finally the function returns the
            ' default 0, which callers can tell apart from the -99 no-row result.
            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Same read pattern as Get_Verwaltung_mit, directed at the durch procedure; no row gives -99,
    ''' an exception gives 0.
    ''' </summary>
    Public Function Get_Verwaltung_Durch() As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_verwaltung_Durch"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = 0  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = 0  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 1 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)


            If dsDB.Tables(0).Rows.Count > 0 Then

                Return CType(dsDB.Tables(0).Rows(0).Item(0), Integer)

            Else


                Return -99

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function

    Public Function Set_Verwaltung_mit(ByVal Keyvalue As Integer, ByVal keyvalue1 As Integer) As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_verwaltung_mit"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = Keyvalue  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = keyvalue1  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 2 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Write counterpart of Get_Verwaltung_Durch, with the same parameter layout and return
    ''' behaviour as Set_Verwaltung_mit.
    ''' </summary>
    Public Function Set_Verwaltung_Durch(ByVal Keyvalue As Integer, ByVal keyvalue1 As Integer) As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_verwaltung_durch"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = Keyvalue  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = keyvalue1  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 2 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Same read pattern against sp_getset_Dateneigentuemer: first cell of the first row, -99 when
    ''' empty, 0 after a caught exception.
    ''' </summary>
    Public Function Get_Dateneigentuemer() As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_Dateneigentuemer"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = 0  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = 0  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 1 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)


            If dsDB.Tables(0).Rows.Count > 0 Then

                Return CType(dsDB.Tables(0).Rows(0).Item(0), Integer)

            Else


                Return -99

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function
    Public Function Set_Dateneigentuemer(ByVal Keyvalue As Integer, ByVal keyvalue1 As Integer) As Integer

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_getset_Dateneigentuemer"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@Objektnr", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr2", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Objektnr3", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Fnkt", SqlDbType.Int, 4)
        cmDB.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = Me.iPlattformNr.Value
        cmDB.Parameters(2).Value = Keyvalue  'm_iFirmaNrParent
        cmDB.Parameters(3).Value = keyvalue1  'm_iVorgangNrParent
        cmDB.Parameters(4).Value = 2 'm_iFunktion
        cmDB.Parameters(5).Value = Mitarbeiternr 'm_iMitarbeiternr
        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Unlike the methods above, it passes only the object name and parentid, without the platform
    ''' key or employee, and returns the first result table; after a caught exception it returns
    ''' Nothing.
    ''' </summary>
    Public Function Get_ParentValues(ByVal parentid As Integer) As DataTable

        Dim cmDB As New SqlClient.SqlCommand
        Dim cnDB As New SqlClient.SqlConnection
        Dim daDB As New SqlClient.SqlDataAdapter("", cnDB)
        Dim dsDB As New DataSet

        cmDB.CommandText = "sp_get_Parentvalues"
        cmDB.Parameters.Add("@Objekt", SqlDbType.VarChar, 255)
        cmDB.Parameters.Add("@parentid", SqlDbType.Int, 4)

        cmDB.Parameters(0).Value = "Plattform"
        cmDB.Parameters(1).Value = parentid

        cmDB.CommandType = CommandType.StoredProcedure
        cmDB.Connection = cnDB

        Try

            cnDB.ConnectionString = sConnectionString
            cnDB.Open()
            daDB.SelectCommand = cmDB
            daDB.Fill(dsDB)

            Return dsDB.Tables(0)

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally

            cnDB.Close()
            daDB.Dispose()
            dsDB.Dispose()
            cmDB.Dispose()

        End Try

    End Function

#End Region
End Class
