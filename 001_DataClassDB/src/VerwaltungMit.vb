''' <summary>
''' Wraps the generated data-access base for one table, reading, inserting, copying, deactivating
''' and physically deleting records. Each operation points the base at the shared connection and
''' sets the key and audit fields. It then opens the connection only around the single base call and
''' closes it in a Finally block. New keys come from the key table for "Verwaltung_Mit".
''' Neuer_Datensatz records whether the last write created a record.
''' </summary>
Public Class VerwaltungMit
    Inherits _DataClass.DB.clsVerwaltung_mit
    Public daten As New DataTable()
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable()
    ''' <summary>
    ''' Backing field for MutiererText, which Get_Data fills with the resolved editor text.
    ''' </summary>
    Private mMutierer As String

    Public Property MutiererText As String
        Get
            Return mMutierer
        End Get
        Set(value As String)
            mMutierer = value
        End Set
    End Property

#Region "Standartmässig, nicht verändern"
    Public Sub Dispose()
        MyBase.Dispose()

    End Sub
#End Region

#Region "Hilfsfunktionen für das Formular"
    ''' <summary>
    ''' Resolves an employee number to display text. No matching row gives the number in braces,
    ''' e.g. 42 gives "{42}". Otherwise it gives "Name Vorname, Tgnummer".
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Dim mitarbeiter As New DB.clsMitarbeiter
        Dim table As DataTable
        mitarbeiter.cpMainConnectionProvider = conn
        mitarbeiter.iMitarbeiternr = nr
        table = mitarbeiter.SelectOne()
        Dim result As String
        If table.Rows.Count = 0 Then
            result = "{" & nr.ToString & "}"
        Else
            ' The values are read from the object's properties after SelectOne, not from the
            ' returned table.
            result = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
        End If
        mitarbeiter.Dispose()
        table.Dispose()
        Return result
    End Function
#End Region

#Region "Belegt den Datensatz bei Bedarf mit Daten"
    Public Function Get_Data(ByVal Nr As Integer)
        cpMainConnectionProvider = conn
        iVerwaltung_mitNr = Nr

        ' The connection is closed in Finally even if SelectOne throws, and before the editor
        ' lookup runs.
        conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            conn.CloseConnection(True)
        End Try

        ' Uses the editor number stored on the loaded record.
        MutiererText = Get_Mutierer(iMutierer.Value)
        Return Nothing
    End Function
#End Region

#Region "Bearbeitet den Datensatz"
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = conn
        ' Every write stamps the current employee and time before the base call.
        iMutierer = Mitarbeiternr
        daMutiert_am = Now()

        conn.OpenConnection()
        Try
            Update()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False

        Return Nothing
    End Function

    ''' <summary>
    ''' With a Basenr, that record is loaded first so its field values are reinserted under a new
    ''' key. With 0, whatever is currently held is copied.
    ''' </summary>
    Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        Dim mykeytable As New DB.clsMyKey_Tabelle
        mykeytable.cpMainConnectionProvider = conn
        Dim newNr As Int64 = mykeytable.get_dbkey("Verwaltung_Mit")
        mykeytable.Dispose()
        cpMainConnectionProvider = conn
        ' CInt throws an OverflowException if the key exceeds the Int32 range.
        iVerwaltung_mitNr = CInt(newNr)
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
        Return CInt(newNr)
    End Function

    ''' <summary>
    ''' Deactivates instead of removing: bAktiv becomes False and is written back. A record that is
    ''' already inactive returns without any write.
    ''' </summary>
    Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        If Not bAktiv.Value Then
            Exit Function
        End If

        cpMainConnectionProvider = conn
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

        Return Nothing
    End Function

    Public Function Delete(Optional ByVal Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = conn

        conn.OpenConnection()
        Try
            ' Removes the row physically through the base class, unlike Delete_Data.
            MyBase.Delete()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = False
        Return Nothing
    End Function

#End Region

#Region "Neuanlage eines Datensatzes"
    ''' <summary>
    ''' Inserts an empty, active record with sequence 0 and parent 0, and returns its new key.
    ''' </summary>
    Public Function Add_New() As Integer
        Dim mykeytable As New DB.clsMyKey_Tabelle
        mykeytable.cpMainConnectionProvider = conn
        Dim newNr As Int64 = mykeytable.get_dbkey("Verwaltung_Mit")
        mykeytable.Dispose()
        iVerwaltung_mitNr = CInt(newNr)
        sBeschreibung = ""
        sBezeichnung = ""
        iSequenz = 0
        bAktiv = True
        daErstellt_am = Now()
        daMutiert_am = Now()
        iMutierer = Mitarbeiternr

        cpMainConnectionProvider = conn
        iParentID = 0

        conn.OpenConnection()
        Try
            Insert()
        Finally
            conn.CloseConnection(True)
        End Try

        Neuer_Datensatz = True

        Return CInt(newNr)
    End Function
#End Region

#Region "zusätzliche Funktionalitäten"
    Public Function Get_Keyvalue() As Integer
        ' Value throws if the key has never been set.
        Return iVerwaltung_mitNr.Value
    End Function
#End Region

End Class
