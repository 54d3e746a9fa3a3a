Imports System.Type
Imports System.Data.SqlClient

''' <summary>
''' Link between a staff record and a permission, with the same load, save and audit rules as
''' Personal.
''' </summary>
Public Class Personal_Berechtigung
    Inherits _DataClass.DB.clsPersonal_Berechtigung

    Public daten As New DataTable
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
    ''' Returns "Name Vorname, Tgnummer", or for an unknown number the number in braces, such as
    ''' "{7}".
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


    Public Function Get_Data(ByVal Nr As Integer)

        cpMainConnectionProvider = conn
        iPersonal_BerechtigungNr = New SqlTypes.SqlInt32(Nr)
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function

    ''' <summary>
    ''' Stamps the current staff number and time before every update.
    ''' </summary>
    Public Function Save_Data() As Integer

        cpMainConnectionProvider = conn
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
    ''' Loads Basenr first unless it is 0, then inserts the loaded values under new audit stamps and
    ''' returns the key that the insert gave the copy.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        Dim dbkey As New _DataClass.DB.clsMyKey_Tabelle
        dbkey.cpMainConnectionProvider = conn
        Dim nr As Long
        nr = dbkey.get_dbkey("Personal_Berechtigung")
        dbkey.Dispose()

        cpMainConnectionProvider = conn
        iPersonal_BerechtigungNr = New SqlTypes.SqlInt32(nr)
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
        Return iPersonal_BerechtigungNr.Value
    End Function

    ''' <summary>
    ''' Soft delete; an already inactive record is left untouched, author and time included.
    ''' </summary>
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer

        If Basenr <> 0 Then Get_Data(Basenr)

        'if its already deleted exit()
        If bAktiv.Value = False Then Exit Function

        'build new connection and set new connection parameters
        cpMainConnectionProvider = conn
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
    ''' Removes the row itself, with no activity check and no audit stamp.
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
    ''' Inserts an active link with both object numbers 0; they stay 0 until Set_ObjektNr1 and
    ''' Set_ObjektNr2 are used and the record is saved again.
    ''' </summary>
    Public Function Add_New() As Integer
        iBerechtigungNr = 0
        iPersonalNr = 0
        sBeschreibung = New SqlTypes.SqlString("")
        iSequenz = New SqlTypes.SqlInt32(1)
        bAktiv = New SqlTypes.SqlBoolean(True)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)

        cpMainConnectionProvider = conn
        Try
            conn.OpenConnection()
            Insert()

        Catch ex As Exception

            ' An insert failure is only shown to the user; the method then returns 0 and does not
            ' flag the record as new.
            MsgBox(ex.Message)
            Return 0
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        Return iPersonal_BerechtigungNr.Value
    End Function


    ''' <summary>
    ''' ObjektNr1 is the staff number and ObjektNr2 the permission number; both take effect only on
    ''' the next save.
    ''' </summary>
    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iPersonalNr = New SqlTypes.SqlInt32(Keyvalue)
    End Sub

    Public Sub Set_ObjektNr2(keyvalue As Integer)

        iBerechtigungNr = New SqlTypes.SqlInt32(keyvalue)

    End Sub

    Public Sub Set_KeyField(keyvalue As Integer)
        iPersonal_BerechtigungNr = New SqlTypes.SqlInt32(keyvalue)
    End Sub

    Public Function Get_KeyValue() As Integer
        Get_KeyValue = iPersonal_BerechtigungNr.Value
    End Function


End Class
