''' <summary>
''' Wraps one row of a table keyed by iBerechtigung_ServerNr that links iBerechtigungNr to
''' iServerNr, inheriting the fields and SelectOne, Insert, Update and Delete from the base class.
''' Get_Data, Save_Data, Create_Copy, Delete_Data, Delete and Add_New each point the base at the
''' shared conn provider, open it, run one base operation and close it in a Finally block, so
''' callers need no connection set up first. Get_Data fills daten and then MutiererText. Add_New and
''' Create_Copy insert and set Neuer_Datensatz to True, while Save_Data, Delete_Data and Delete set
''' it to False. Save_Data, Create_Copy, Delete_Data and Add_New stamp iMutierer with Mitarbeiternr
''' and daMutiert_am with the current time before writing.
''' </summary>
Public Class Berechtigung_Server
    Inherits _DataClass.DB.clsBerechtigung_Server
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
    ''' Resolves an employee number to display text through a separate clsMitarbeiter that borrows
    ''' conn but does not open it. An unknown number comes back in braces, so 42 gives "{42}". A
    ''' found one gives "Name Vorname, Tgnummer".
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

        Me.iBerechtigung_ServerNr = Nr

        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' Runs after the connection is closed, and the iMutierer just loaded decides which name is
        ' shown.
        MutiererText = Get_Mutierer(iMutierer.Value)
        Return Nothing
    End Function

    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn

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

    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        Dim key As Long

        ' With Basenr 0 the row already in memory is copied, keeping every field except the key
        ' and the audit fields set below.
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        With New _DataClass.DB.clsMyKey_Tabelle
            .cpMainConnectionProvider = conn
            key = .get_dbkey("Berechtigung_Server")

            .Dispose()
        End With

        cpMainConnectionProvider = conn

        Me.iBerechtigung_ServerNr = key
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
        Return Me.iBerechtigung_ServerNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Me.Get_Data(Basenr)

        ' A row that is already inactive is left as it is: no update is sent and the function
        ' returns 0.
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
            ' Unlike Delete_Data, this removes the row instead of clearing bAktiv.
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try
        Me.Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' The caller fills the two linked numbers after this; the new row starts active with sequence
    ''' 1. Insert errors are shown in a message box and not rethrown; Add_New then returns 0.
    ''' </summary>
    Public Overloads Function Add_New() As Integer
        'Hier Defaultwerte setzen
        Me.iBerechtigungNr = 0
        Me.iServerNr = 0
        Me.sBeschreibung = ""
        Me.iSequenz = 1

        Me.bAktiv = True


        Me.daErstellt_am = Now

        Me.daMutiert_am = Now

        Me.iMutierer = Mitarbeiternr


        cpMainConnectionProvider = conn
        ' Opening inside the Try lets a failed open also reach the message box and return 0.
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
        Return Me.iBerechtigung_ServerNr.Value
    End Function
    ''' <summary>
    ''' Here Set_ObjektNr1 fills iBerechtigungNr and Set_ObjektNr2 fills iServerNr. The
    ''' FunktionStelle link classes put their iFunktionStelleNr first, so callers must not assume
    ''' one shared order.
    ''' </summary>
    Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
        Me.iBerechtigungNr = Keyvalue
    End Sub
    Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
        Me.iServerNr = keyvalue
    End Sub
    Public Sub Set_KeyField(ByVal keyvalue As Integer)
        Me.iBerechtigung_ServerNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return Me.iBerechtigung_ServerNr.Value
    End Function
End Class
