' Extends four record classes, one per link table, each joining two numbered entities with a
' description, a sequence, an active flag and audit stamps. Each class offers the same set of
' operations: load by key, save, copy under a new key, mark inactive, delete outright, and create
' a blank row. Each method that runs SelectOne, Insert, Update or Delete on the record first
' points it at the connection conn. It then brackets that call between OpenConnection and
' CloseConnection(True) in Try/Finally, so the connection is closed even when the call throws.
' Get_Data fills the record's fields, which Create_Copy, Delete_Data and Delete reuse when given a
' nonzero Basenr.
Imports _DataClass.tools

''' <summary>
''' Record for one Personal_Plattform row: Set_ObjektNr1 writes iPersonalNr and Set_ObjektNr2 writes
''' iPlattformNr, the two numbers the row joins.
''' </summary>
Public Class Personal_Plattform
    Inherits DB.clsPersonal_Plattform

    ''' <summary>
    ''' Table returned by the last SelectOne in Get_Data; it is replaced on each load and the write
    ''' methods never refresh it.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Starts False; set True after Create_Copy or a successful Add_New, and False after Save_Data,
    ''' Delete, or a Delete_Data that actually writes.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    ''' <summary>
    ''' Display text of the last editor, filled only by Get_Data through Get_Mutierer, so it keeps
    ''' the old text after a write stamps a new iMutierer.
    ''' </summary>
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Text As String)
            mMutierer = Text
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()

    End Sub
    ''' <summary>
    ''' Looks up employee nr through a separate clsMitarbeiter record on the same conn and joins its
    ''' loaded fields as "sName sVorname, sTgnummer"; it does not open or close conn itself.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim lclMitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        Dim name As String

        lclMitarbeiter.cpMainConnectionProvider = conn
        lclMitarbeiter.iMitarbeiternr = nr
        tbl = lclMitarbeiter.SelectOne

        ' An unknown employee number still yields text: nr 42 with no matching row gives "{42}".
        If tbl.Rows.Count = 0 Then
            name = "{" & nr.ToString & "}"
        Else
            name = lclMitarbeiter.sName.ToString & " " & lclMitarbeiter.sVorname.ToString & ", " & lclMitarbeiter.sTgnummer.ToString
        End If
        lclMitarbeiter.Dispose()
        tbl.Dispose()
        Return name
    End Function
    ''' <summary>
    ''' Sets the key to Nr and loads that row into daten; the row's columns also reach this record's
    ''' fields, since iMutierer is read from them right after.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPersonal_PlattformNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try
        ' Runs after CloseConnection and outside the Try, so a failing editor lookup throws with
        ' the row already loaded into the fields.
        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function
    ''' <summary>
    ''' Writes the current field values back with Update after stamping the current user
    ''' Mitarbeiternr and the time; an exception from Update propagates once Finally has closed the
    ''' connection.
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
    ''' With a nonzero Basenr the source row is loaded first; with 0, whatever fields the record
    ''' already holds become the copy. Only the key and the three audit fields are changed before
    ''' Insert, so links, description, sequence and active flag carry over.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim dkey As Long

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        Dim DkeyTab As New clsMyKey_Tabelle
        DkeyTab.cpMainConnectionProvider = conn
        ' The table name passed to get_dbkey must match this class; each class below passes its
        ' own name.
        dkey = DkeyTab.get_dbkey("Personal_Plattform")
        DkeyTab.Dispose()

        cpMainConnectionProvider = conn
        iPersonal_PlattformNr = dkey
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

        ' Insert has put the key that the procedure gave the copy into the key field.
        Return iPersonal_PlattformNr.Value
    End Function
    ''' <summary>
    ''' Marks the row inactive with Update instead of removing it, so it can still be loaded by key.
    ''' Example: an active row loaded by Basenr 7 ends with bAktiv False, a new change time and
    ''' Mitarbeiternr as editor.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        ' An already inactive row gets no write, no new stamp, and Neuer_Datensatz keeps its
        ' value; Return Nothing in an Integer function gives 0.
        If bAktiv.Value = False Then Return Nothing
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
    ''' Removes the row through the base Delete with no audit stamp, unlike Delete_Data. With Basenr
    ''' 0 the key already in the record, e.g. from Set_KeyField, decides which row goes.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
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
    ''' Inserts a blank row: both link numbers 0, empty description, iSequenz 1, active, created and
    ''' changed now. The link numbers can then be set with Set_ObjektNr1 and Set_ObjektNr2 and
    ''' written with Save_Data.
    ''' </summary>
    Public Function Add_New() As Integer
        iPlattformNr = 0
        iPersonalNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = conn
        ' Insert errors are only shown in a message box and are not rethrown; Add_New then returns
        ' 0 and leaves Neuer_Datensatz as it was.
        Try
            ' OpenConnection sits inside the Try here, so a failure to open is also caught and
            ' reported as 0.
            conn.OpenConnection()
            Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        ' No key is set before Insert in this method, so the result is whatever Insert left in
        ' iPersonal_PlattformNr.
        Return iPersonal_PlattformNr.Value
    End Function
    ''' <summary>
    ''' Set_ObjektNr1 and Set_ObjektNr2 change only the in-memory fields; nothing reaches the
    ''' database until Save_Data or an insert.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        iPersonalNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        iPlattformNr = keyvalue
    End Sub
    ''' <summary>
    ''' Points the record at an existing row by key without loading it; Save_Data and Delete then
    ''' act on that key, but MutiererText and daten stay as they were.
    ''' </summary>
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        iPersonal_PlattformNr = keyvalue
    End Sub
    ''' <summary>
    ''' Reads the key field as it stands, so after Add_New or Create_Copy it is the new row's key.
    ''' </summary>
    Public Function Get_KeyValue() As Integer
        Return iPersonal_PlattformNr.Value
    End Function
End Class

''' <summary>
''' Same operations for Personal_Server rows: Set_ObjektNr1 writes iPersonalNr and Set_ObjektNr2
''' writes iServerNr.
''' </summary>
Public Class Personal_Server
    Inherits DB.clsPersonal_Server

    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Text As String)
            mMutierer = Text
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()

    End Sub
    ''' <summary>
    ''' Unknown employee numbers come back in braces, as in Personal_Plattform.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim lclMitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        Dim name As String

        lclMitarbeiter.cpMainConnectionProvider = conn
        lclMitarbeiter.iMitarbeiternr = nr
        tbl = lclMitarbeiter.SelectOne

        If tbl.Rows.Count = 0 Then
            name = "{" & nr.ToString & "}"
        Else
            name = lclMitarbeiter.sName.ToString & " " & lclMitarbeiter.sVorname.ToString & ", " & lclMitarbeiter.sTgnummer.ToString
        End If
        lclMitarbeiter.Dispose()
        tbl.Dispose()
        Return name
    End Function
    ''' <summary>
    ''' Loads by iPersonal_ServerNr into daten and the fields, then resolves the editor text after
    ''' closing the connection.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPersonal_ServerNr = Nr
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
    ''' Copies the loaded or current fields under a key drawn for "Personal_Server"; only key and
    ''' audit fields change.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim dkey As Long

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        Dim DkeyTab As New clsMyKey_Tabelle
        DkeyTab.cpMainConnectionProvider = conn
        dkey = DkeyTab.get_dbkey("Personal_Server")
        DkeyTab.Dispose()

        cpMainConnectionProvider = conn
        iPersonal_ServerNr = dkey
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

        ' Insert has put the key that the procedure gave the copy into the key field.
        Return iPersonal_ServerNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        ' A row already inactive returns 0 without writing or restamping.
        If bAktiv.Value = False Then Return Nothing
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
    ''' Hard delete of the row with the current key; no active flag or stamp is touched.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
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
    ''' Both link numbers start at 0 and must be set afterwards; a failed insert returns 0.
    ''' </summary>
    Public Function Add_New() As Integer
        iServerNr = 0
        iPersonalNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = conn
        ' Insert errors are only shown in a message box and are not rethrown; Add_New then returns
        ' 0 and leaves Neuer_Datensatz as it was.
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

        Return iPersonal_ServerNr.Value
    End Function
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        iPersonalNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        iServerNr = keyvalue
    End Sub
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        iPersonal_ServerNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return iPersonal_ServerNr.Value
    End Function
End Class

''' <summary>
''' Same pattern for Plattform_Berechtigung rows, but here Set_ObjektNr1 writes iPlattformNr and
''' Set_ObjektNr2 writes iBerechtigungNr, so number 1 is not iPersonalNr in this class.
''' </summary>
Public Class Plattform_Berechtigung
    Inherits DB.clsPlattform_Berechtigung

    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Text As String)
            mMutierer = Text
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()

    End Sub
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim lclMitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        Dim name As String

        lclMitarbeiter.cpMainConnectionProvider = conn
        lclMitarbeiter.iMitarbeiternr = nr
        tbl = lclMitarbeiter.SelectOne

        If tbl.Rows.Count = 0 Then
            name = "{" & nr.ToString & "}"
        Else
            name = lclMitarbeiter.sName.ToString & " " & lclMitarbeiter.sVorname.ToString & ", " & lclMitarbeiter.sTgnummer.ToString
        End If
        lclMitarbeiter.Dispose()
        tbl.Dispose()
        Return name
    End Function
    ''' <summary>
    ''' Loads by iPlattform_BerechtigungNr; later copies and deletes rely on the fields this fills.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPlattform_BerechtigungNr = Nr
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
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim dkey As Long

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        Dim DkeyTab As New clsMyKey_Tabelle
        DkeyTab.cpMainConnectionProvider = conn
        ' Key is drawn for "Plattform_Berechtigung"; passing another class's name would draw from
        ' the wrong sequence of keys.
        dkey = DkeyTab.get_dbkey("Plattform_Berechtigung")
        DkeyTab.Dispose()

        cpMainConnectionProvider = conn
        iPlattform_BerechtigungNr = dkey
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

        ' Insert has put the key that the procedure gave the copy into the key field.
        Return iPlattform_BerechtigungNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        ' Only active rows are written; an inactive one returns 0 at once.
        If bAktiv.Value = False Then Return Nothing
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
    ''' Removes the row outright with the current key, loaded from Basenr when that is nonzero.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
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
    ''' Inserts with iBerechtigungNr and iPlattformNr both 0, to be set later through Set_ObjektNr2
    ''' and Set_ObjektNr1.
    ''' </summary>
    Public Function Add_New() As Integer
        iBerechtigungNr = 0
        iPlattformNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = conn
        ' Insert errors are only shown in a message box and are not rethrown; Add_New then returns
        ' 0 and leaves Neuer_Datensatz as it was.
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

        Return iPlattform_BerechtigungNr.Value
    End Function
    ''' <summary>
    ''' Number 1 is iPlattformNr here, while in the two Personal_ classes it is iPersonalNr.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        iPlattformNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        iBerechtigungNr = keyvalue
    End Sub
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        iPlattform_BerechtigungNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return iPlattform_BerechtigungNr.Value
    End Function
End Class

''' <summary>
''' Same pattern for Plattform_Server rows: Set_ObjektNr1 writes iPlattformNr and Set_ObjektNr2
''' writes iServerNr.
''' </summary>
Public Class Plattform_Server
    Inherits DB.clsPlattform_Server

    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Text As String)
            mMutierer = Text
        End Set
    End Property

    Public Sub Dispose()
        MyBase.Dispose()

    End Sub
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim lclMitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        Dim name As String

        lclMitarbeiter.cpMainConnectionProvider = conn
        lclMitarbeiter.iMitarbeiternr = nr
        tbl = lclMitarbeiter.SelectOne

        If tbl.Rows.Count = 0 Then
            name = "{" & nr.ToString & "}"
        Else
            name = lclMitarbeiter.sName.ToString & " " & lclMitarbeiter.sVorname.ToString & ", " & lclMitarbeiter.sTgnummer.ToString
        End If
        lclMitarbeiter.Dispose()
        tbl.Dispose()
        Return name
    End Function
    ''' <summary>
    ''' Loads by iPlattform_ServerNr into daten and the fields, then fills MutiererText.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPlattform_ServerNr = Nr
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
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim dkey As Long

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        Dim DkeyTab As New clsMyKey_Tabelle
        DkeyTab.cpMainConnectionProvider = conn
        ' Key is drawn for "Plattform_Server" before conn is opened for the Insert.
        dkey = DkeyTab.get_dbkey("Plattform_Server")
        DkeyTab.Dispose()

        cpMainConnectionProvider = conn
        iPlattform_ServerNr = dkey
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

        ' Insert has put the key that the procedure gave the copy into the key field.
        Return iPlattform_ServerNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
        End If

        ' A row already inactive is left as it is and 0 is returned.
        If bAktiv.Value = False Then Return Nothing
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
    ''' Hard delete with the current key; use Delete_Data to keep the row and only deactivate it.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then
            Call Get_Data(Basenr)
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
    ''' Inserts with iServerNr and iPlattformNr both 0; failures are shown and give 0.
    ''' </summary>
    Public Function Add_New() As Integer
        iServerNr = 0
        iPlattformNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = conn
        ' Insert errors are only shown in a message box and are not rethrown; Add_New then returns
        ' 0 and leaves Neuer_Datensatz as it was.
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

        Return iPlattform_ServerNr.Value
    End Function
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        iPlattformNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        iServerNr = keyvalue
    End Sub
    ''' <summary>
    ''' Selects the row by key for later Save_Data or Delete without loading its fields.
    ''' </summary>
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        iPlattform_ServerNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return iPlattform_ServerNr.Value
    End Function
End Class
