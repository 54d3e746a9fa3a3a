''' <summary>
''' Gives Verwaltung_durch records the same load, save, copy, soft-delete, hard-delete and create
''' lifecycle as Plattform, keyed by iVerwaltung_durchNr. Each method binds cpMainConnectionProvider
''' to conn, stamps Mitarbeiternr and the current time on writes, and wraps one base call in
''' OpenConnection and CloseConnection(True). Keys come from clsMyKey_Tabelle under the name
''' "Verwaltung_Durch", and Get_Data fills daten and MutiererText for later display.
''' </summary>
Public Class VerwaltungDurch
    Inherits _DataClass.DB.clsVerwaltung_durch
    Public daten As New DataTable
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
    Private mMutierer As String
    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub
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
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iVerwaltung_durchNr = Nr
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try
        ' Runs after SelectOne has filled iMutierer, turning the stored editor number into text
        ' such as "Name Vorname, Tgnummer" or "{42}" for an unknown number.
        MutiererText = Get_Mutierer(Me.iMutierer.Value)

        Return Nothing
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
    ''' Copies every loaded field including iParentID, replacing only the key, both timestamps and
    ''' the editor; a Basenr of 0 copies the values currently held.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        Dim key As New _DataClass.DB.clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        Dim keyvalue As Long = key.get_dbkey("Verwaltung_Durch")
        key.Dispose()

        ''Daten speichern
        cpMainConnectionProvider = conn
        iVerwaltung_durchNr = keyvalue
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
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If

        ' An inactive record exits without any write and the function returns the default 0.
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
    Public Function Add_New() As Integer
        Dim key As New _DataClass.DB.clsMyKey_Tabelle
        key.cpMainConnectionProvider = conn
        Dim keyvalue As Long = key.get_dbkey("Verwaltung_Durch")
        key.Dispose()
        iVerwaltung_durchNr = keyvalue
        sBeschreibung = ""
        sBezeichnung = ""
        ' New rows start with iSequenz 0 and iParentID 0, whereas Plattform.Add_New starts its
        ' sequence at 1.
        iSequenz = 0
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Mitarbeiternr
        cpMainConnectionProvider = conn
        iParentID = 0
        ''Daten speichern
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
        Return iVerwaltung_durchNr.Value
    End Function
End Class
