''' <summary>
''' Loads, saves, copies and deletes rows of DB.clsVerwaltung_Mit_Plattform, each holding a
''' Verwaltung_MitNr, a PlattformNr, a description, a sequence and an active flag. Every operation
''' points the base class at the shared conn, sets key or audit fields on the inherited properties,
''' opens the connection, calls the base SelectOne, Insert, Update or Delete, and closes the
''' connection in Finally. Every write stamps Mutiert_am with Now and Mutierer with Mitarbeiternr.
''' When a Basenr is passed, the copy and delete methods first call Get_Data so they act on that
''' row.
''' </summary>
Public Class Verwaltung_Mit_Plattform
    Inherits DB.clsVerwaltung_Mit_Plattform

    Public daten As New DataTable
    ''' <summary>
    ''' True after Create_Copy or Add_New has inserted a row, False after Save_Data, Delete_Data or
    ''' Delete.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable

    Private mMutierer As String
    Public Property MutiererText() As String
        Set(ByVal value As String)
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
    ''' Builds "Name Vorname, Tgnummer" from the fields the member object holds after SelectOne;
    ''' when no row matches, nr 42 yields "{42}".
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Dim mitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        mitarbeiter.cpMainConnectionProvider = conn
        mitarbeiter.iMitarbeiternr = New SqlTypes.SqlInt32(nr)
        tbl = mitarbeiter.SelectOne
        If tbl.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If

        mitarbeiter.Dispose()
        tbl.Dispose()
    End Function

    ''' <summary>
    ''' Loads the row with key Nr into daten and into the inherited properties, then resolves its
    ''' Mutierer number into MutiererText.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        Me.cpMainConnectionProvider = conn
        iVerwaltung_Mit_PlattformNr = New SqlTypes.SqlInt32(Nr)

        conn.OpenConnection()
        Try
            daten = Me.SelectOne
        Finally
            conn.CloseConnection(True)
        End Try

        ' Reads iMutierer.Value, so a loaded row whose Mutierer is null makes this line throw
        ' SqlNullValueException.
        MutiererText = Get_Mutierer(iMutierer.Value)


    End Function

    ''' <summary>
    ''' Writes the current property values back with Update; no result is assigned, so it returns 0.
    ''' </summary>
    Public Function Save_Data() As Integer
        Me.cpMainConnectionProvider = conn
        Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)
        Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)

        conn.OpenConnection()
        Try
            Me.Update()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With Basenr 0 the current in-memory values are inserted. Otherwise that row is loaded first,
    ''' so the copy carries its fields. Returns the key that the insert gave the copy.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Dim Dummy = Me.Get_Data(Basenr)
        End If

        Dim KeyField As Long
        Dim TMykey As New DB.clsMyKey_Tabelle
        TMykey.cpMainConnectionProvider = conn
        ' The key comes from the key table for this table name. It is set before Insert and
        ' returned unchanged.
        KeyField = TMykey.get_dbkey("Verwaltung_Mit_Plattform")
        TMykey.Dispose()

        Me.cpMainConnectionProvider = conn
        Me.iVerwaltung_Mit_PlattformNr = New SqlTypes.SqlInt32(KeyField)
        Me.daErstellt_am = New SqlTypes.SqlDateTime(Now)
        Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
        Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)

        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        Return Me.iVerwaltung_Mit_PlattformNr.Value
    End Function

    ''' <summary>
    ''' Soft delete that sets Aktiv to False and stamps the audit fields instead of removing the
    ''' row. A row that is already inactive is left alone and nothing is written. The function
    ''' returns 0 on every path.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Dim Dummy = Me.Get_Data(Basenr)
        End If
        If bAktiv.Value = False Then Exit Function

        Me.cpMainConnectionProvider = conn
        bAktiv = New SqlTypes.SqlBoolean(False)
        Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
        Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)


        conn.OpenConnection()
        Try
            Me.Update()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Removes the row whose key is currently set. Passing Basenr loads that row first, so the key
    ''' is its own. The function always returns 0.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Dim Dummy = Me.Get_Data(Basenr)
        End If

        Me.cpMainConnectionProvider = conn

        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Inserts an active row with both object numbers 0, an empty description and Sequenz 1, then
    ''' returns the key as it stands after Insert. If Insert throws, the message is shown in a box,
    ''' 0 is returned and Neuer_Datensatz keeps its old value.
    ''' </summary>
    Public Function Add_New() As Integer
        iPlattformNr = 0
        iVerwaltung_MitNr = 0
        sBeschreibung = New SqlTypes.SqlString("")

        Me.iSequenz = New SqlTypes.SqlInt32(1)

        Me.bAktiv = New SqlTypes.SqlBoolean(True)

        Me.daErstellt_am = New SqlTypes.SqlDateTime(Now)
        Me.daMutiert_am = New SqlTypes.SqlDateTime(Now)
        Me.iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)

        cpMainConnectionProvider = conn

        Try

            conn.OpenConnection()
            Insert()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try


        Neuer_Datensatz = True

        Return iVerwaltung_Mit_PlattformNr.Value
    End Function

    ''' <summary>
    ''' Only sets the property; nothing reaches the database until Save_Data or an insert.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        Me.iVerwaltung_MitNr = New SqlTypes.SqlInt32(Keyvalue)
    End Sub

    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        Me.iPlattformNr = New SqlTypes.SqlInt32(keyvalue)
    End Sub


    ''' <summary>
    ''' Changes which row Update, Delete and Get_KeyValue refer to, without loading that row.
    ''' </summary>
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        Me.iVerwaltung_Mit_PlattformNr = New SqlTypes.SqlInt32(keyvalue)
    End Sub

    Public Function Get_KeyValue() As Integer
        Get_KeyValue = Me.iVerwaltung_Mit_PlattformNr.Value
    End Function

End Class
