''' <summary>
''' Three classes, FunktionStelle_Berechtigung, FunktionStelle_Plattform and FunktionStelle_Server,
''' each wrap one row whose own key number joins a FunktionStelle number to a second number,
''' inheriting the fields and SelectOne, Insert, Update and Delete from matching base classes. Their
''' data methods share one shape: set the base provider to conn, open it, run a single base
''' operation and close it in Finally. Get_Data loads into daten and resolves the last editor's
''' name. Add_New and Create_Copy insert rows and mark Neuer_Datensatz True, while Save_Data,
''' Delete_Data and Delete mark it False. Delete_Data only clears bAktiv, whereas Delete removes the
''' row. In all three classes Set_ObjektNr1 fills the FunktionStelle number.
''' </summary>
Public Class FunktionStelle_Berechtigung
    Inherits _DataClass.DB.clsFunktionstelle_Berechtigung
    ''' <summary>
    ''' Replaced with the table SelectOne returns on each Get_Data call.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' True after a successful Add_New or Create_Copy and False after Save_Data, Delete_Data or
    ''' Delete. Get_Data leaves it unchanged, and so does a failed Add_New.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False

    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Set(value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the editor label from a throwaway clsMitarbeiter that shares conn. With no matching
    ''' employee row the number is shown in braces, so nr 7 yields "{7}". Otherwise it yields "Name
    ''' Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter
        Dim dapersonal As DataTable

        mitarbeiter.cpMainConnectionProvider = conn

        mitarbeiter.iMitarbeiternr = nr
        ' The names read below come from the mitarbeiter object after SelectOne; the returned
        ' table is only checked for its row count.
        dapersonal = mitarbeiter.SelectOne

        If dapersonal.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If

        mitarbeiter.Dispose()
        dapersonal.Dispose()
    End Function

    ''' <summary>
    ''' Loads the row with key Nr into the inherited fields and daten, then fills MutiererText. The
    ''' return value is always Nothing, so callers read the fields instead.
    ''' </summary>
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn

        Me.iFunktionstelle_BerechtigungNr = Nr

        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' Reads iMutierer.Value from the freshly loaded row; this lookup runs after
        ' CloseConnection(True).
        MutiererText = Get_Mutierer(iMutierer.Value)
        Return Nothing
    End Function

    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' The audit fields are overwritten before Update, so every save records the current
        ' Mitarbeiternr and time, whatever the row held before.
        Me.iMutierer = Mitarbeiternr
        Me.daMutiert_am = Now

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' Basenr 0 copies the record already in memory; any other value loads that row first. A new
    ''' key is drawn from the key table for this table name; the key that the insert gives the copy
    ''' is returned.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim key As Long

        If Basenr <> 0 Then Me.Get_Data(Basenr)

        With New _DataClass.DB.clsMyKey_Tabelle
            .cpMainConnectionProvider = conn
            key = .get_dbkey("FunktionStelle_Berechtigung")

            .Dispose()
        End With

        cpMainConnectionProvider = conn

        ' The copy keeps both linked numbers, the description, the sequence and bAktiv as they
        ' were in memory. Only the key and the three audit fields change before Insert.
        Me.iFunktionstelle_BerechtigungNr = key
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try

        Me.Neuer_Datensatz = True
        Return Me.iFunktionstelle_BerechtigungNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        ' An inactive row is skipped with no write and a return of 0, so a second Delete_Data on
        ' the same row changes nothing.
        If Me.bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Hard delete of the current key. With Basenr 0 it acts on whatever key is already set, for
    ''' example one set through Set_KeyField.
    ''' </summary>
    Public Overloads Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        cpMainConnectionProvider = conn

        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Both linked numbers start at 0 and must be set through Set_ObjektNr1 and Set_ObjektNr2.
    ''' Returns the key field after the insert; an insert error shows a message box and returns 0.
    ''' </summary>
    Public Overloads Function Add_New() As Integer
        'Hier Defaultwerte setzen
        Me.iBerechtigungNr = 0
        Me.iFunktionstelleNr = 0
        Me.sBeschreibung = ""
        Me.iSequenz = 1

        Me.bAktiv = True


        Me.daErstellt_am = Now

        Me.daMutiert_am = Now

        Me.iMutierer = Mitarbeiternr


        cpMainConnectionProvider = conn
        ' The open sits inside the Try so that a connection failure is also shown in the message
        ' box instead of being thrown.
        Try
            conn.OpenConnection()
            MyBase.Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = True
        Return Me.iFunktionstelle_BerechtigungNr.Value
    End Function
    ''' <summary>
    ''' In this class Nr1 is iFunktionstelleNr and Nr2 is iBerechtigungNr, the reverse of
    ''' Berechtigung_Server, where Nr1 is iBerechtigungNr.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        Me.iFunktionstelleNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        Me.iBerechtigungNr = keyvalue
    End Sub
    ''' <summary>
    ''' Lets Delete with Basenr 0 target a row without loading it through Get_Data first.
    ''' </summary>
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        Me.iFunktionstelle_BerechtigungNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return Me.iFunktionstelle_BerechtigungNr.Value
    End Function
End Class

''' <summary>
''' Same pattern for the link from iFunktionStelleNr to iPlattformNr, keyed by
''' iFunktionStelle_PlattformNr.
''' </summary>
Public Class FunktionStelle_Plattform
    Inherits _DataClass.DB.clsFunktionStelle_Plattform
    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False

    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Set(value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Same label rule as the other link classes; it disposes both the helper object and its
    ''' returned table before returning.
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter
        Dim dapersonal As DataTable

        mitarbeiter.cpMainConnectionProvider = conn

        mitarbeiter.iMitarbeiternr = nr
        dapersonal = mitarbeiter.SelectOne

        If dapersonal.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If

        mitarbeiter.Dispose()
        dapersonal.Dispose()
    End Function

    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn

        Me.iFunktionStelle_PlattformNr = Nr

        conn.OpenConnection()
        Try
            ' SelectOne fills the inherited fields that the following lines read, and it also
            ' returns the table kept in daten.
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
        Return Nothing
    End Function

    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' Writes the fields as they stand in memory, so a caller changes them after Get_Data or
        ' Add_New and then calls this method.
        Me.iMutierer = Mitarbeiternr
        Me.daMutiert_am = Now

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' A non-zero Basenr loads that row first. A new key comes from the key table under
    ''' "FunktionStelle_Plattform"; the key that the insert gives the copy is returned.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim key As Long

        If Basenr <> 0 Then Me.Get_Data(Basenr)

        With New _DataClass.DB.clsMyKey_Tabelle
            .cpMainConnectionProvider = conn
            key = .get_dbkey("FunktionStelle_Plattform")

            .Dispose()
        End With

        cpMainConnectionProvider = conn

        Me.iFunktionStelle_PlattformNr = key
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try

        Me.Neuer_Datensatz = True
        Return Me.iFunktionStelle_PlattformNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        ' bAktiv.Value is read from memory, so with Basenr 0 the check uses whatever was last
        ' loaded or set on this object.
        If Me.bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    Public Overloads Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        cpMainConnectionProvider = conn

        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Defaults: both links 0, sequence 1, active. Insert errors show a message box and return 0.
    ''' </summary>
    Public Overloads Function Add_New() As Integer
        'Hier Defaultwerte setzen
        Me.iPlattformNr = 0
        Me.iFunktionStelleNr = 0
        Me.sBeschreibung = ""
        Me.iSequenz = 1

        Me.bAktiv = True


        Me.daErstellt_am = Now

        Me.daMutiert_am = Now

        Me.iMutierer = Mitarbeiternr


        cpMainConnectionProvider = conn
        ' If Insert fails, the Return 0 in the Catch skips the Neuer_Datensatz update after
        ' Finally has closed the connection.
        Try
            conn.OpenConnection()
            MyBase.Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = True
        ' Returns the key as it stands after Insert; the defaults above never set it.
        Return Me.iFunktionStelle_PlattformNr.Value
    End Function
    ''' <summary>
    ''' Nr1 is iFunktionStelleNr and Nr2 is iPlattformNr.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        Me.iFunktionStelleNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        Me.iPlattformNr = keyvalue
    End Sub
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        Me.iFunktionStelle_PlattformNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return Me.iFunktionStelle_PlattformNr.Value
    End Function
End Class

''' <summary>
''' Same pattern for the link from iFunktionStelleNr to iServerNr, keyed by
''' iFunktionstelle_ServerNr.
''' </summary>
Public Class FunktionStelle_Server
    Inherits _DataClass.DB.clsFunktionstelle_Server
    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False

    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Property MutiererText() As String
        Set(value As String)
            mMutierer = value
        End Set
        Get
            Return mMutierer
        End Get
    End Property

    Public Sub New()
        MyBase.New()

    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Falls back to "{nr}" when no employee row matches, so 0 gives "{0}".
    ''' </summary>
    Public Function Get_Mutierer(ByVal nr As Integer) As String
        Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter
        Dim dapersonal As DataTable

        mitarbeiter.cpMainConnectionProvider = conn

        mitarbeiter.iMitarbeiternr = nr
        dapersonal = mitarbeiter.SelectOne

        If dapersonal.Rows.Count = 0 Then
            Get_Mutierer = "{" & nr.ToString & "}"
        Else
            Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If

        mitarbeiter.Dispose()
        dapersonal.Dispose()
    End Function

    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn

        Me.iFunktionstelle_ServerNr = Nr

        conn.OpenConnection()
        Try
            ' daten gets a new table on each call; the inherited fields are refreshed from the
            ' same read.
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
        Return Nothing
    End Function

    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn

        ' The current user and time replace the stored audit values on every save.
        Me.iMutierer = Mitarbeiternr
        Me.daMutiert_am = Now

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' A non-zero Basenr loads that row first. A new key comes from the key table under
    ''' "FunktionStelle_Server"; the key that the insert gives the copy is returned.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim key As Long

        ' A non-zero Basenr replaces the in-memory fields with that row before copying; 0 copies
        ' them as they are.
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        With New _DataClass.DB.clsMyKey_Tabelle
            .cpMainConnectionProvider = conn
            key = .get_dbkey("FunktionStelle_Server")

            .Dispose()
        End With

        cpMainConnectionProvider = conn

        Me.iFunktionstelle_ServerNr = key
        Me.daErstellt_am = Now
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            Me.Insert()
        Finally
            conn.CloseConnection(True)
        End Try

        Me.Neuer_Datensatz = True
        Return Me.iFunktionstelle_ServerNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        ' An already inactive row ends the call here and returns 0 without touching the database.
        If Me.bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = conn
        Me.bAktiv = False
        Me.daMutiert_am = Now
        Me.iMutierer = Mitarbeiternr

        conn.OpenConnection()
        Try
            update()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Removes the row by its current key, unlike Delete_Data, which keeps it and only clears
    ''' bAktiv.
    ''' </summary>
    Public Overloads Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        cpMainConnectionProvider = conn

        conn.OpenConnection()
        Try
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts a new active row with sequence 1, both links 0 and an empty description, stamped
    ''' with the current user and time. An open or insert failure shows the message and returns 0.
    ''' Otherwise it sets Neuer_Datensatz to True and returns the key present after Insert.
    ''' </summary>
    Public Overloads Function Add_New() As Integer
        'Hier Defaultwerte setzen
        Me.iServerNr = 0
        Me.iFunktionStelleNr = 0
        Me.sBeschreibung = ""
        Me.iSequenz = 1

        Me.bAktiv = True


        Me.daErstellt_am = Now

        Me.daMutiert_am = Now

        Me.iMutierer = Mitarbeiternr


        cpMainConnectionProvider = conn
        Try
            conn.OpenConnection()
            MyBase.Insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = True
        Return Me.iFunktionstelle_ServerNr.Value
    End Function
    ''' <summary>
    ''' Nr1 is iFunktionStelleNr and Nr2 is iServerNr.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        Me.iFunktionStelleNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        Me.iServerNr = keyvalue
    End Sub
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        Me.iFunktionstelle_ServerNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return Me.iFunktionstelle_ServerNr.Value
    End Function
End Class
