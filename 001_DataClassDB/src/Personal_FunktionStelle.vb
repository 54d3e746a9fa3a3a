Imports System.Type
Imports System.Data.SqlClient

''' <summary>
''' Link between a staff record and a job position, with the same load, save and audit rules as
''' Personal.
''' </summary>
Public Class Personal_FunktionStelle
    Inherits _DataClass.DB.clsPersonal_FunktionStelle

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
    ''' Unknown numbers come back in braces, e.g. "{7}"; known ones come back as "Name Vorname,
    ''' Tgnummer".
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
        iPersonal_FunktionStelleNr = New SqlTypes.SqlInt32(Nr)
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
    ''' Loads Basenr unless it is 0, then inserts the loaded values under fresh audit stamps and
    ''' returns the key that the insert gave the copy.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then Get_Data(Basenr)
        Dim dbkey As New _DataClass.DB.clsMyKey_Tabelle
        dbkey.cpMainConnectionProvider = conn
        Dim nr As Long
        nr = dbkey.get_dbkey("Personal_Funktionstelle")
        dbkey.Dispose()

        cpMainConnectionProvider = conn
        iPersonal_FunktionStelleNr = New SqlTypes.SqlInt32(nr)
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
        Return iPersonal_FunktionStelleNr.Value
    End Function

    ''' <summary>
    ''' Soft delete; records already inactive keep their earlier author and time.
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
    ''' Inserts an active link with sequence 0 and both object numbers 0. An insert failure is only
    ''' shown in a message box, and 0 is returned without flagging the record as new.
    ''' </summary>
    Public Function Add_New() As Integer
        iFunktionStelleNr = 0
        iPersonalNr = 0
        sBeschreibung = New SqlTypes.SqlString("")
        iSequenz = New SqlTypes.SqlInt32(0)
        bAktiv = New SqlTypes.SqlBoolean(True)
        daErstellt_am = New SqlTypes.SqlDateTime(Now)
        daMutiert_am = New SqlTypes.SqlDateTime(Now)
        iMutierer = New SqlTypes.SqlInt32(Mitarbeiternr)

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

        Return iPersonal_FunktionStelleNr.Value
    End Function


    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iPersonalNr = New SqlTypes.SqlInt32(Keyvalue)
    End Sub

    Public Sub Set_ObjektNr2(keyvalue As Integer)

        iFunktionStelleNr = New SqlTypes.SqlInt32(keyvalue)

    End Sub

    Public Sub Set_KeyField(keyvalue As Integer)

        iPersonal_FunktionStelleNr = New SqlTypes.SqlInt32(keyvalue)

    End Sub

    Public Function Get_KeyValue() As Integer
        Get_KeyValue = iPersonal_FunktionStelleNr.Value
    End Function

    ''' <summary>
    ''' Key -1 means no link exists yet, and checked means one is wanted. Existing and checked, or
    ''' missing and unchecked, changes nothing; existing and unchecked deactivates the link.
    ''' </summary>
    Public Function Update_Data(Key As Integer, Personalnr As Integer, funktionstellenr As Integer, checked As Boolean) As Integer
        If Key <> -1 And checked = True Then
            Exit Function
        End If

        If Key <> -1 And checked = False Then
            Delete_Data(Key)

        End If

        If Key = -1 And checked = True Then
            ' Add_New resets both object numbers to 0, so they must be set after it. The link is
            ' then written twice: first empty, then by Save_Data with the real numbers.
            Add_New()
            iFunktionStelleNr = New SqlTypes.SqlInt32(funktionstellenr)
            iPersonalNr = New SqlTypes.SqlInt32(Personalnr)
            Save_Data()
        End If

    End Function


End Class
