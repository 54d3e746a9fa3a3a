' Adds record-level operations to the generated personnel table class: loading a row by number,
' saving, copying, inserting a default row, soft deletion through the active flag, and hard
' deletion. Each write stamps the modification time and the current employee number, opens the
' shared connection provider, runs the base-class call and closes the provider in a Finally.
' Get_Data fills daten and turns the stored modifier number into display text through
' Get_Mutierer. Create_Copy, Delete_data and Delete therefore load the source row first when they
' are given a nonzero number. Two helpers call stored procedures over their own SqlConnection.
Imports System.Type
Imports System.Data.SqlClient


Public Class Personal

    Inherits _DataClass.DB.clsPersonal

    ''' <summary>
    ''' Holds the table returned by the last SelectOne in Get_Data and is replaced on each load.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set to True after Create_Copy or Add_New, and reset to False by Save_Data, Delete_data and
    ''' Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal value As String)
            mMutierer = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()
    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the employee on the shared provider. If no row comes back it returns the number in
    ''' braces, so 42 gives "{42}". Otherwise it returns "Name Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String

        Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter
        Dim tb As DataTable
        mitarbeiter.cpMainConnectionProvider = conn
        mitarbeiter.iMitarbeiternr = New SqlTypes.SqlInt32(nr)
        tb = mitarbeiter.SelectOne
        If tb.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString + " " + mitarbeiter.sVorname.ToString + ", " + mitarbeiter.sTgnummer.ToString
        End If
        mitarbeiter.Dispose()
        tb.Dispose()
    End Function


    ''' <summary>
    ''' The key must be set before SelectOne so that the fields load for that row. The loaded
    ''' iMutierer then drives MutiererText.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPersonalnr = New SqlTypes.SqlInt32(Nr)
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function


    Public Function Save_Data() As Integer

        cpMainConnectionProvider = conn
        ' The modifier comes from Mitarbeiternr, not from the loaded row, so each save records the
        ' employee doing the save.
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        'open new connection and write the record to the database
        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With Basenr 0 the fields already in the object are copied. A fresh key from the key table
    ''' under "Personal" replaces iPersonalnr, so Insert writes a new row and leaves the source
    ''' untouched.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        Dim dbkey As New _DataClass.DB.clsMyKey_Tabelle
        dbkey.cpMainConnectionProvider = conn
        ' nr is a Long, and converting it to SqlInt32 raises an overflow if the key exceeds the
        ' Int32 range.
        Dim nr As Long
        nr = dbkey.get_dbkey("Personal")
        dbkey.Dispose()

        cpMainConnectionProvider = conn
        iPersonalnr = New SqlTypes.SqlInt32(nr)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
        'open new connection and insert the record into the database
        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return nr
    End Function

    Public Function Delete_data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then Get_Data(Basenr)

        'if its already deleted exit()
        If bAktiv.Value = False Then Exit Function

        'build new connection and set new connection parameters
        cpMainConnectionProvider = conn
        ' A soft delete only clears the active flag and updates the row; Delete removes the row
        ' itself.
        bAktiv = New SqlTypes.SqlBoolean(False)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
        'open new connection and write the record to the database
        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False

    End Function
    ''' <summary>
    ''' MyBase is needed so that the call reaches the base-class delete instead of this same-named
    ''' method. The row removed is the one matching the current iPersonalnr.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        'build new connection and set new connection parameters
        cpMainConnectionProvider = conn
        'open new connection and delete the record from the database
        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Inserts an active row with sequence 1 and empty description and name under a new key.
    ''' Callers then set the fields and call Save_Data.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim dbkey As New _DataClass.DB.clsMyKey_Tabelle
        dbkey.cpMainConnectionProvider = conn
        Dim nr As Long
        nr = dbkey.get_dbkey("Personal")
        dbkey.Dispose()

        iPersonalnr = New SqlTypes.SqlInt32(nr)
        sBeschreibung = New SqlTypes.SqlString("")
        sBezeichnung = New SqlTypes.SqlString("")
        iSequenz = New SqlTypes.SqlInt32(1)
        bAktiv = New SqlTypes.SqlBoolean(True)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)

        cpMainConnectionProvider = conn
        'open new connection and insert the record into the database
        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return nr
    End Function


    ''' <summary>
    ''' Reading Value throws a SqlNullValueException if iPersonalnr is null, for example before any
    ''' load or insert.
    ''' </summary>
    Public Function Get_Keyvalue() As Integer
        Return iPersonalnr.Value
    End Function


    ''' <summary>
    ''' Passes the number to the stored procedure and reads its 1024-character output parameter as
    ''' the personnel key to load. Any exception, including a failed load, returns False.
    ''' </summary>
    Public Function get_mitarbeiter_by_tgnummer(tgnummer As String) As Boolean
        Dim cmd As New SqlCommand
        Dim con As New SqlConnection
        con.ConnectionString = sConnectionString
        cmd.CommandText = "dbo.sp_get_personal_by_tgnummer"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@tgnummer", SqlDbType.VarChar)
        cmd.Parameters.Add("@resultat", SqlDbType.VarChar)
        cmd.Parameters(0).Value = tgnummer
        cmd.Parameters(1).Value = ""
        cmd.Parameters(1).Direction = ParameterDirection.Output
        cmd.Parameters(1).Size = 1024
        cmd.Connection = con
        con.Open()

        Try
            cmd.ExecuteNonQuery()
            ' The output value is converted implicitly to Integer, so a non-numeric or null result
            ' throws and ends in the Catch.
            Get_Data(cmd.Parameters(1).Value)
            Return True
        Catch ex As Exception
            Return False
        Finally
            con.Close()
        End Try

    End Function


    ''' <summary>
    ''' Fills a table with the function and position rows of one person from a stored procedure.
    ''' Errors are shown in a message box.
    ''' </summary>
    Public Function get_funktionsbeziehungen(Personalnr As Integer) As DataTable
        Dim res As DataTable
        res = New DataTable
        Dim cmd As New SqlCommand
        Dim con As New SqlConnection
        Dim da As New SqlDataAdapter(cmd)
        con.ConnectionString = sConnectionString
        cmd.CommandText = "dbo.sp_get_personal_funktionstelle"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@personalnr", SqlDbType.VarChar)
        cmd.Parameters(0).Value = Personalnr
        cmd.Connection = con
        con.Open()

        Try
            da.Fill(res)
            Return res
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            con.Close()
        End Try

    End Function
    ''' <summary>
    ''' Builds a three-column table (Nr, Name, Userid) from every personnel row whose aktiv is True
    ''' and whose Name is not empty. It uses a separate clsPersonal instance, so this object's
    ''' loaded fields stay unchanged.
    ''' </summary>
    Public Function Get_aktives_Personal() As DataTable
        Dim personaltabelle As New DB.clsPersonal
        personaltabelle.cpMainConnectionProvider = conn
        Dim allePersonen As DataTable
        allePersonen = personaltabelle.SelectAll
        Dim aktivePersonen As DataTable = New DataTable
        aktivePersonen.Columns.Add("Nr")
        aktivePersonen.Columns.Add("Name")
        aktivePersonen.Columns.Add("Userid")
        For Each rRow As DataRow In allePersonen.Rows
            If rRow.Item("aktiv") = True And rRow.Item("Name") <> "" Then
                Dim rRowNeu As DataRow
                rRowNeu = aktivePersonen.NewRow
                rRowNeu(0) = rRow.Item("PersonalNr")
                rRowNeu(1) = rRow.Item("Name")
                rRowNeu(2) = rRow.Item("TGNUmmer")
                aktivePersonen.Rows.Add(rRowNeu)
            End If
        Next
        Get_aktives_Personal = aktivePersonen
    End Function
End Class
