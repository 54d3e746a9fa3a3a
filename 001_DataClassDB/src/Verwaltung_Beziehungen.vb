' Provides four wrapper classes with the same shape. Each extends a data-access base class whose
' record carries two object numbers, a description, a sequence, an active flag and audit fields.
' Every database step sets Conn as the connection provider, opens it, makes one base-class call
' (SelectOne, Insert, Update or Delete) and closes it in a Finally block. Before any write, the
' editor number and timestamps are stamped from Mitarbeiternr and Now(). Get_Data loads a record
' by key into daten and resolves the editor into MutiererText. Create_Copy, Delete_Data and Delete
' call Get_Data first when they are given a nonzero number.
Imports System.Data.SqlClient

''' <summary>
''' Links a first number (iVerwaltung_DurchNr) to iPlattformNr; the record key is
''' iVerwaltung_Durch_PlattformNr.
''' </summary>
Public Class Verwaltung_Durch_Plattform
    Inherits clsVerwaltung_Durch_Plattform
    ''' <summary>
    ''' Replaced with the table returned by each Get_Data call; rows are not merged across loads.
    ''' </summary>
    Public daten As DataTable = New DataTable()
    ''' <summary>
    ''' Set to True only after Create_Copy or a successful Add_New, and back to False by Save_Data,
    ''' Delete and any Delete_Data call that writes.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable()
    ''' <summary>
    ''' Backing store for MutiererText, which Get_Data fills with the resolved editor text.
    ''' </summary>
    Dim mMutierer As String

    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set
            mMutierer = Value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Uses its own clsMitarbeiter on Globals.conn and does not open or close that connection
    ''' itself. If no row matches, it returns the number in braces, so nr 42 gives "{42}". Otherwise
    ''' it builds "Name Vorname, Tgnummer" from the employee object's fields.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Mitarbeiter As New clsMitarbeiter
        Dim tbl As DataTable
        Mitarbeiter.cpMainConnectionProvider = Globals.conn
        Mitarbeiter.iMitarbeiternr = nr
        tbl = Mitarbeiter.SelectOne
        Dim str_return As String
        If tbl.Rows.Count = 0 Then
            str_return = "{" & nr.ToString & "}"
        Else
            ' The text comes from the employee object's properties, not from tbl, so sName "A",
            ' sVorname "B" and sTgnummer "7" give "A B, 7".
            str_return = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString

        End If
        ' Both the employee object and its table are disposed here; only the string is returned.
        Mitarbeiter.Dispose()
        tbl.Dispose()
        Return str_return
    End Function

    ''' <summary>
    ''' Sets the key to Nr and selects that record. The results reach callers through daten and the
    ''' object's fields, not through a return value.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = Conn

        iVerwaltung_Durch_PlattformNr = Nr
        ' OpenConnection is called before the Try, so a failed open propagates without calling
        ' CloseConnection. A failure inside SelectOne still closes the connection.
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' Runs after the connection is closed. A Nr that matches no row still reaches this line,
        ' with whatever iMutierer then holds.
        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function

    ''' <summary>
    ''' Writes the record for the key currently set, after stamping the current employee and time.
    ''' Call Get_Data, Set_KeyField or an insert first so that Update targets the intended row.
    ''' </summary>
    Public Function Save_Data() As Integer

        cpMainConnectionProvider = Conn
        iMutierer = Mitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With a nonzero Basenr, that record is loaded first so its values carry over. With 0, the
    ''' fields already in memory are used. Either way, the object receives a fresh key from
    ''' clsMyKey_Tabelle, new timestamps and the current editor before Insert. Create_Copy(15) loads
    ''' record 15, gets a key such as 230, inserts it and returns 230.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        Dim Mykey As New clsMyKey_Tabelle
        Mykey.cpMainConnectionProvider = Conn
        Dim newKey As Long
        newKey = Mykey.get_dbkey("Verwaltung_Durch_Plattform")
        Mykey.Dispose()
        cpMainConnectionProvider = Conn
        ' CInt raises an OverflowException if the key from the key table exceeds the Integer
        ' range.
        iVerwaltung_Durch_PlattformNr = CInt(newKey)
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        ' Reached only when Insert did not throw; an exception leaves the flag unchanged and
        ' propagates.
        Neuer_Datensatz = True
        Return iVerwaltung_Durch_PlattformNr.Value
    End Function

    ''' <summary>
    ''' Deactivates the record by clearing bAktiv and updating it, so the row remains in the table.
    ''' A record that is already inactive returns at once, with no write, no new timestamp and
    ''' Neuer_Datensatz untouched.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        If bAktiv.Value = False Then Exit Function
        cpMainConnectionProvider = Conn
        bAktiv = False
        daMutiert_am = Now()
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
    ''' Removes the row through the base class's Delete for the current key. With Basenr 0, it
    ''' deletes whatever key the object already holds.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        cpMainConnectionProvider = Conn

        conn.OpenConnection()
        Try
            ' Delete
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Resets the object to defaults: both object numbers 0, an empty description, sequence 1,
    ''' active and new audit stamps. Unlike Create_Copy, it draws no key from clsMyKey_Tabelle and
    ''' returns whatever key value the object holds after Insert.
    ''' </summary>
    Public Function Add_New() As Integer

        iPlattformNr = 0
        iVerwaltung_DurchNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = Conn
        ' An insert error is shown in a message box and not rethrown; Add_New then returns 0 and
        ' leaves Neuer_Datensatz as it was.
        Try
            ' Unlike the other methods, the open sits inside the Try, so a failed open is also
            ' reported by message box and CloseConnection still runs.
            conn.OpenConnection()
            Insert()
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True
        Return iVerwaltung_Durch_PlattformNr.Value
    End Function

    ''' <summary>
    ''' ObjektNr1 always maps to the Verwaltung side and ObjektNr2 to the second object, so callers
    ''' can set both numbers the same way on any of these four classes.
    ''' </summary>
    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iVerwaltung_DurchNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(keyvalue As Integer)
        iPlattformNr = keyvalue
    End Sub
    ''' <summary>
    ''' Sets the key without loading the record; a following Save_Data or Delete acts on that key.
    ''' </summary>
    Public Sub Set_KeyField(keyvalue As Integer)
        iVerwaltung_Durch_PlattformNr = keyvalue
    End Sub

    Public Function Get_KeyValue() As Integer
        Return iVerwaltung_Durch_PlattformNr.Value
    End Function

End Class


''' <summary>
''' Same workflow as the Plattform class, with iServerNr as the second number and
''' iVerwaltung_Durch_ServerNr as the key.
''' </summary>
Public Class Verwaltung_Durch_Server
    Inherits clsVerwaltung_Durch_Server
    Public daten As DataTable = New DataTable()
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable()
    Dim mMutierer As String

    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set
            mMutierer = Value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Editor lookup through Globals.conn; unknown number 7 returns "{7}", a match returns "Name
    ''' Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Mitarbeiter As New clsMitarbeiter
        Dim tbl As DataTable
        Mitarbeiter.cpMainConnectionProvider = Globals.conn
        Mitarbeiter.iMitarbeiternr = nr
        tbl = Mitarbeiter.SelectOne
        Dim str_return As String
        If tbl.Rows.Count = 0 Then
            str_return = "{" & nr.ToString & "}"
        Else
            str_return = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString

        End If
        Mitarbeiter.Dispose()
        tbl.Dispose()
        Return str_return
    End Function

    ''' <summary>
    ''' Loads the row for Nr into daten and the fields, closing the connection even if SelectOne
    ''' fails, then resolves the editor.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = Conn

        iVerwaltung_Durch_ServerNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function

    ''' <summary>
    ''' Stamps editor and modification time, then updates the row for the current key.
    ''' </summary>
    Public Function Save_Data() As Integer

        cpMainConnectionProvider = Conn
        iMutierer = Mitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' A nonzero Basenr copies that stored record; with 0, the in-memory fields are inserted under
    ''' the new key.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        Dim Mykey As New clsMyKey_Tabelle
        Mykey.cpMainConnectionProvider = Conn
        Dim newKey As Long
        ' The key is requested under this table name, so copies draw from a key sequence separate
        ' from the other three classes.
        newKey = Mykey.get_dbkey("Verwaltung_Durch_Server")
        Mykey.Dispose()
        cpMainConnectionProvider = Conn
        iVerwaltung_Durch_ServerNr = CInt(newKey)
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iVerwaltung_Durch_ServerNr.Value
    End Function

    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        ' An already inactive record causes an exit before any field changes or database access.
        If bAktiv.Value = False Then Exit Function
        cpMainConnectionProvider = Conn
        bAktiv = False
        daMutiert_am = Now()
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
    ''' Physically deletes the row for the current key; Basenr only chooses which record to load
    ''' first.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        cpMainConnectionProvider = Conn

        conn.OpenConnection()
        Try
            ' Delete
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Fills defaults with iServerNr and iVerwaltung_DurchNr set to 0, so the link numbers must be
    ''' set and saved afterwards.
    ''' </summary>
    Public Function Add_New() As Integer

        iServerNr = 0
        iVerwaltung_DurchNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = Conn
        Try
            conn.OpenConnection()
            Insert()
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True
        Return iVerwaltung_Durch_ServerNr.Value
    End Function

    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iVerwaltung_DurchNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(keyvalue As Integer)
        ' Second object number for this class is the server number.
        iServerNr = keyvalue
    End Sub
    Public Sub Set_KeyField(keyvalue As Integer)
        iVerwaltung_Durch_ServerNr = keyvalue
    End Sub

    Public Function Get_KeyValue() As Integer
        Return iVerwaltung_Durch_ServerNr.Value
    End Function

End Class

''' <summary>
''' Links iVerwaltung_mitNr to iBerechtigungNr under the key iVerwaltung_mit_BerechtigungNr,
''' following the same load, copy, save and delete steps.
''' </summary>
Public Class Verwaltung_Mit_Berechtigung
    Inherits clsVerwaltung_mit_Berechtigung
    Public daten As DataTable = New DataTable()
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable()
    Dim mMutierer As String

    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set
            mMutierer = Value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Returns "{nr}" when no employee row exists, otherwise name, first name and Tgnummer.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Mitarbeiter As New clsMitarbeiter
        Dim tbl As DataTable
        Mitarbeiter.cpMainConnectionProvider = Globals.conn
        Mitarbeiter.iMitarbeiternr = nr
        tbl = Mitarbeiter.SelectOne
        Dim str_return As String
        If tbl.Rows.Count = 0 Then
            str_return = "{" & nr.ToString & "}"
        Else
            str_return = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString

        End If
        Mitarbeiter.Dispose()
        tbl.Dispose()
        Return str_return
    End Function

    ''' <summary>
    ''' Selects by the key, stores the table in daten and then resolves the editor after closing the
    ''' connection.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = Conn

        iVerwaltung_mit_BerechtigungNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function

    ''' <summary>
    ''' Every save overwrites iMutierer and daMutiert_am with the current employee and time before
    ''' Update.
    ''' </summary>
    Public Function Save_Data() As Integer

        cpMainConnectionProvider = Conn
        iMutierer = Mitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' daErstellt_am is reset as well, so a copy does not keep the creation time of its source
    ''' record.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        Dim Mykey As New clsMyKey_Tabelle
        Mykey.cpMainConnectionProvider = Conn
        Dim newKey As Long
        newKey = Mykey.get_dbkey("Verwaltung_Mit_Berechtigung")
        Mykey.Dispose()
        cpMainConnectionProvider = Conn
        iVerwaltung_mit_BerechtigungNr = CInt(newKey)
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iVerwaltung_mit_BerechtigungNr.Value
    End Function

    ''' <summary>
    ''' A soft delete that writes only when bAktiv is still True.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        If bAktiv.Value = False Then Exit Function
        cpMainConnectionProvider = Conn
        bAktiv = False
        daMutiert_am = Now()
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
    ''' A hard delete; MyBase is needed because this class declares its own Delete with the same
    ''' name.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        cpMainConnectionProvider = Conn

        conn.OpenConnection()
        Try
            ' Delete
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Defaults zero both link numbers and set sequence 1; an insert failure returns 0 as in the
    ''' other classes.
    ''' </summary>
    Public Function Add_New() As Integer

        iBerechtigungNr = 0
        iVerwaltung_mitNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = Conn
        Try
            conn.OpenConnection()
            Insert()
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True
        Return iVerwaltung_mit_BerechtigungNr.Value
    End Function

    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iVerwaltung_mitNr = Keyvalue
    End Sub
    ''' <summary>
    ''' Maps the second object number to the Berechtigung number.
    ''' </summary>
    Public Sub Set_ObjektNr2(keyvalue As Integer)
        iBerechtigungNr = keyvalue
    End Sub
    Public Sub Set_KeyField(keyvalue As Integer)
        iVerwaltung_mit_BerechtigungNr = keyvalue
    End Sub

    Public Function Get_KeyValue() As Integer
        Return iVerwaltung_mit_BerechtigungNr.Value
    End Function

End Class

''' <summary>
''' Links iVerwaltung_MitNr to iFunktionStelleNr under the key iVerwaltung_Mit_FunktionStelleNr,
''' with the same method set as the other three classes.
''' </summary>
Public Class Verwaltung_Mit_FunktionStelle
    Inherits clsVerwaltung_Mit_FunktionStelle
    Public daten As DataTable = New DataTable()
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As DataTable = New DataTable()
    Dim mMutierer As String

    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set
            mMutierer = Value
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' A missing employee yields the number in braces; a found one yields "Name Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim Mitarbeiter As New clsMitarbeiter
        Dim tbl As DataTable
        Mitarbeiter.cpMainConnectionProvider = Globals.conn
        Mitarbeiter.iMitarbeiternr = nr
        tbl = Mitarbeiter.SelectOne
        Dim str_return As String
        If tbl.Rows.Count = 0 Then
            str_return = "{" & nr.ToString & "}"
        Else
            str_return = Mitarbeiter.sName.ToString & " " & Mitarbeiter.sVorname.ToString & ", " & Mitarbeiter.sTgnummer.ToString

        End If
        Mitarbeiter.Dispose()
        tbl.Dispose()
        Return str_return
    End Function

    ''' <summary>
    ''' After SelectOne, MutiererText is refreshed from the loaded iMutierer.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = Conn

        iVerwaltung_Mit_FunktionStelleNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function

    ''' <summary>
    ''' Clears Neuer_Datensatz only after Update has returned without an exception.
    ''' </summary>
    Public Function Save_Data() As Integer

        cpMainConnectionProvider = Conn
        iMutierer = Mitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Loads the base record when one is given, draws a new key for
    ''' "Verwaltung_Mit_FunktionStelle", stamps both dates and the editor, and inserts.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        Dim Mykey As New clsMyKey_Tabelle
        Mykey.cpMainConnectionProvider = Conn
        Dim newKey As Long
        newKey = Mykey.get_dbkey("Verwaltung_Mit_FunktionStelle")
        Mykey.Dispose()
        cpMainConnectionProvider = Conn
        iVerwaltung_Mit_FunktionStelleNr = CInt(newKey)
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iVerwaltung_Mit_FunktionStelleNr.Value
    End Function

    ''' <summary>
    ''' Deactivation sets bAktiv False and stamps the editor; a record already inactive is left
    ''' untouched.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        If bAktiv.Value = False Then Exit Function
        cpMainConnectionProvider = Conn
        bAktiv = False
        daMutiert_am = Now()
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
    ''' Deletes the row for the key held after the optional load.
    ''' </summary>
    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Call Get_Data(Basenr)
        cpMainConnectionProvider = Conn

        conn.OpenConnection()
        Try
            ' Delete
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function


    ''' <summary>
    ''' Defaults leave iFunktionStelleNr and iVerwaltung_MitNr at 0 until Set_ObjektNr1 and
    ''' Set_ObjektNr2 change them.
    ''' </summary>
    Public Function Add_New() As Integer

        iFunktionStelleNr = 0
        iVerwaltung_MitNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = Conn
        Try
            conn.OpenConnection()
            Insert()
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True
        Return iVerwaltung_Mit_FunktionStelleNr.Value
    End Function

    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iVerwaltung_MitNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(keyvalue As Integer)
        ' Second object number for this class is the FunktionStelle number.
        iFunktionStelleNr = keyvalue
    End Sub
    Public Sub Set_KeyField(keyvalue As Integer)
        iVerwaltung_Mit_FunktionStelleNr = keyvalue
    End Sub

    ''' <summary>
    ''' Returns the key through .Value, for example after Add_New or Create_Copy has run.
    ''' </summary>
    Public Function Get_KeyValue() As Integer
        Return iVerwaltung_Mit_FunktionStelleNr.Value
    End Function

End Class
