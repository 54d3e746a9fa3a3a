''' <summary>
''' Provides the same load, save, copy, soft-delete and delete wrapper as the server class, here for
''' a record that joins an iVerwaltung_DurchNr to an iBerechtigungNr. Every database call opens
''' Globals.conn around one base call and closes it in Finally. Add_New inserts a link with blank
''' ends. Set_ObjektNr1, Set_ObjektNr2 and Set_KeyField change only the object's fields, which reach
''' the database with the next Save_Data or insert.
''' </summary>
Public Class Verwaltung_Durch_Berechtigung : Inherits DB.clsVerwaltung_Durch_Berechtigung
    ''' <summary>
    ''' Replaced by each Get_Data with the table SelectOne returns.
    ''' </summary>
    Public daten As New DataTable
    ''' <summary>
    ''' Set True by Create_Copy and a successful Add_New, and False by Save_Data, Delete and a soft
    ''' delete that writes.
    ''' </summary>
    Public Neuer_Datensatz As Boolean = False
    Public Mitarbeiterdaten As New DataTable
#Region "Mutierer"
    Private mMutierer As String
    Public Property MutiererText() As String
        Get
            Return mMutierer
        End Get
        Set(ByVal Value As String)
            mMutierer = Value
        End Set
    End Property
#End Region

    Public Sub Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Formats the employee as name, first name, comma, Tgnummer, or as the number in braces, e.g.
    ''' "{42}", when no employee row exists.
    ''' </summary>
    Public Function Get_Mutierer(nr As Integer) As String
        Dim mitarbeiter As New DB.clsMitarbeiter
        Dim tbl As DataTable
        mitarbeiter.cpMainConnectionProvider = Globals.conn
        mitarbeiter.iMitarbeiternr = nr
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
    ''' Loads link Nr into the fields and daten, closes the connection even if SelectOne throws, and
    ''' only then resolves the editor text.
    ''' </summary>
    Public Function Get_Data(Nr As Integer)
        cpMainConnectionProvider = Globals.conn
        iVerwaltung_Durch_BerechtigungNr = Nr
        Globals.conn.OpenConnection()
        Try
            daten = SelectOne()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        MutiererText = Get_Mutierer(iMutierer.Value)
    End Function
    ''' <summary>
    ''' Stamps the current employee and time, then writes all current fields with Update, including
    ''' any ends set through the Set_ methods.
    ''' </summary>
    Public Function Save_Data() As Integer
        cpMainConnectionProvider = Globals.conn
        iMutierer = Globals.Mitarbeiternr
        daMutiert_am = Now
        Globals.conn.OpenConnection()
        Try
            Update()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function

    ''' <summary>
    ''' With a nonzero Basenr, that link is loaded first and its values are inserted again. The key
    ''' from the key table is written into the key field; the key that the insert gives the copy is
    ''' returned.
    ''' </summary>
    Public Function Create_Copy(Optional Basenr As Integer = 0) As Integer
        ' With Basenr 0 the values already on the object, including both ends, are what gets
        ' inserted.
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        Dim kTable As New db.clsMyKey_Tabelle
        kTable.cpMainConnectionProvider = Globals.conn
        Dim keyvalue As Long
        keyvalue = kTable.get_dbkey("Verwaltung_Durch_Berechtigung")
        kTable.Dispose()
        cpMainConnectionProvider = Globals.conn
        iVerwaltung_Durch_BerechtigungNr = keyvalue
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        Globals.conn.OpenConnection()
        Try
            insert()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Create_Copy = iVerwaltung_Durch_BerechtigungNr.Value
    End Function
    Public Function Delete_Data(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        ' An inactive link returns before any write, and Neuer_Datensatz keeps its value.
        If bAktiv.Value = False Then Exit Function

        cpMainConnectionProvider = Globals.conn
        bAktiv = False
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        Globals.conn.OpenConnection()
        Try
            Update()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Removes the row for good, using the loaded Basenr or the key the object already holds.
    ''' </summary>
    Public Function Delete(Optional Basenr As Integer = 0) As Integer
        If Basenr <> 0 Then
            Get_Data(Basenr)
        End If
        cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        Try
            ' MyBase keeps this from calling this class's own Delete again.
            MyBase.Delete()
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = False
    End Function
    ''' <summary>
    ''' Inserts an active link with both ends set to 0. No key is taken from the key table; the
    ''' returned value is whatever iVerwaltung_Durch_BerechtigungNr holds after the insert, or 0 when
    ''' the insert failed.
    ''' </summary>
    Public Function Add_New() As Integer
        ' The ends can be filled in afterwards through Set_ObjektNr1 and Set_ObjektNr2.
        iBerechtigungNr = 0
        iVerwaltung_DurchNr = 0
        sBeschreibung = ""
        iSequenz = 1
        bAktiv = True
        daErstellt_am = Now
        daMutiert_am = Now
        iMutierer = Globals.Mitarbeiternr
        cpMainConnectionProvider = Globals.conn
        ' OpenConnection sits inside Try here, so a failure to open is also shown and answered
        ' with 0, and CloseConnection still runs.
        Try
            Globals.conn.OpenConnection()
            insert()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        Finally
            Globals.conn.CloseConnection(True)
        End Try
        Neuer_Datensatz = True
        Return iVerwaltung_Durch_BerechtigungNr.Value
    End Function
    ''' <summary>
    ''' Sets the Verwaltung_Durch end on the object only.
    ''' </summary>
    Public Sub Set_ObjektNr1(Keyvalue As Integer)
        iVerwaltung_DurchNr = Keyvalue
    End Sub
    ''' <summary>
    ''' Sets the Berechtigung end on the object only.
    ''' </summary>
    Public Sub Set_ObjektNr2(keyvalue As Integer)
        iBerechtigungNr = keyvalue
    End Sub
    ''' <summary>
    ''' Changes which record the object refers to, including the value Get_KeyValue returns.
    ''' </summary>
    Public Sub Set_KeyField(keyvalue As Integer)
        iVerwaltung_Durch_BerechtigungNr = keyvalue
    End Sub
    Public Function Get_KeyValue() As Integer
        Return iVerwaltung_Durch_BerechtigungNr.Value
    End Function
End Class
