''' <summary>
''' Wraps the generated Funktionstelle record class with load, save, copy, add, soft-delete and
''' hard-delete operations. Each operation sets cpMainConnectionProvider to conn and brackets the
''' base call with OpenConnection and CloseConnection(True). Loaded values stay in the inherited
''' fields, so Get_Data or Add_New sets the record that later calls act on. Two lookups sit on top.
''' One resolves a Funktionsstelle text to a key through a stored procedure on its own SqlConnection
''' and then loads that record. The other lists active entries whose texts are not blank.
''' </summary>
Public Class Funktionstelle
    Inherits DB.clsFunktionstelle

    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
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
    ''' Returns "Name Vorname, Tgnummer" for an employee found through conn; otherwise the number in
    ''' braces, so 7 gives "{7}".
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
    ''' Fills daten and the inherited fields for key Nr, then resolves MutiererText; iMutierer.Value
    ''' throws on a null editor.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        Me.iFunktionstelleNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(Me.iMutierer.Value)
        Return Nothing
    End Function

    ''' <summary>
    ''' Stamps Mitarbeiternr and the current time before Update, so each save records its editor;
    ''' the result is 0 since nothing is assigned.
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
    ''' Copies either the record loaded from a non-zero Basenr or, for 0, the fields as they stand,
    ''' under a new key from get_dbkey. The CInt conversion throws for keys beyond the Int32 range.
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
        nr = keytable.get_dbkey("Funktionstelle")
        keytable.Dispose()

        cpMainConnectionProvider = conn
        Me.iFunktionstelleNr = CInt(nr)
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
    ''' Soft delete by clearing bAktiv and updating the row. A record that is already inactive makes
    ''' the function exit early without writing.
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
    ''' Removes the row for the current key through the base class, regardless of bAktiv; returns 0.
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
    ''' Inserts a blank active record with empty texts and sequence 1, stamps both times and the
    ''' editor, and returns its new key.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim nr As Long
        Dim keytable As DB.clsMyKey_Tabelle

        keytable = New DB.clsMyKey_Tabelle
        keytable.cpMainConnectionProvider = conn
        nr = keytable.get_dbkey("Funktionstelle")
        keytable.Dispose()
        Me.iFunktionstelleNr = CInt(nr)
        Me.sBeschreibung = ""
        Me.sBezeichnung = ""
        Me.iSequenz = 1
        Me.bAktiv = True
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr
        cpMainConnectionProvider = conn
        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Add_New = CInt(nr)
    End Function

    Public Function Get_Keyvalue() As Integer
        Get_Keyvalue = Me.iFunktionstelleNr.Value
    End Function

    ''' <summary>
    ''' Asks sp_get_funktionstelle_by_funktionstelle for the key that matches the text
    ''' Funktionstelle, returned in a 1024-character output parameter, then loads that record.
    ''' Returns False if the procedure, the CInt of the output or Get_Data throws, for example on an
    ''' empty or non-numeric output. A failure in aconnection.Open happens before the Try and
    ''' reaches the caller.
    ''' </summary>
    Public Function get_FunktionStelle_by_Funktionstelle(ByVal Funktionstelle As String) As Boolean
        Dim acommand As SqlClient.SqlCommand
        Dim aconnection As SqlClient.SqlConnection

        acommand = New SqlClient.SqlCommand
        aconnection = New SqlClient.SqlConnection

        aconnection.ConnectionString = sConnectionString

        acommand.CommandText = "dbo.sp_get_funktionstelle_by_funktionstelle"
        acommand.CommandType = CommandType.StoredProcedure
        acommand.Parameters.Clear()

        acommand.Parameters.Add("@funktionstelle", SqlDbType.VarChar)
        acommand.Parameters.Add("@resultat", SqlDbType.VarChar)

        acommand.Parameters(0).Value = Funktionstelle
        acommand.Parameters(1).Value = ""
        acommand.Parameters(1).Direction = ParameterDirection.Output
        acommand.Parameters(1).Size = 1024

        acommand.Connection = aconnection

        aconnection.Open()
        Try
            acommand.ExecuteNonQuery()

            ' Get_Data reads through conn, not through aconnection.
            Get_Data(CInt(acommand.Parameters(1).Value))

            Return True
        Catch ex As Exception
            Return False
        Finally
            aconnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists active entries as a three-column string table: the key, Bezeichnung and the
    ''' Funktionsstelle column. Rows where either text is blank after trimming are skipped.
    ''' SelectAll runs on conn without the OpenConnection bracket used elsewhere.
    ''' </summary>
    Public Function Get_aktive_Funktionsstellen() As DataTable
        Dim mydata As DB.clsFunktionstelle
        Dim mytab As DataTable
        mydata = New DB.clsFunktionstelle
        mydata.cpMainConnectionProvider = conn
        mytab = mydata.SelectAll()
        Dim resultatliste As New DataTable
        resultatliste.Columns.Add("Nr")
        resultatliste.Columns.Add("Bezeichnung")
        resultatliste.Columns.Add("Funktionstelle")

        For Each row As DataRow In mytab.Rows
            If row("aktiv") = True And Trim(row("Bezeichnung").ToString) <> "" And Trim(row("Funktionsstelle").ToString) <> "" Then
                Dim newrow As DataRow = resultatliste.NewRow
                newrow.Item(0) = row("FunktionstelleNr")
                newrow.Item(1) = row("Bezeichnung")
                newrow.Item(2) = row("Funktionsstelle")
                resultatliste.Rows.Add(newrow)
            End If
        Next
        Return resultatliste
    End Function


End Class
