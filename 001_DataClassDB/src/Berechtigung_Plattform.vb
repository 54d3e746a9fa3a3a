''' <summary>
''' Wraps the record class with load, save, copy, deactivate, delete and add helpers. Each helper
''' points the record at conn and brackets its database call with OpenConnection and
''' CloseConnection(True). Get_Data fills daten and turns the modifier number into display text
''' through Get_Mutierer. Create_Copy, Delete_Data and Delete call Get_Data first only when given a
''' nonzero number; otherwise they act on the fields the object already holds. Neuer_Datensatz is
''' set to True only after a copy or new insert.
''' </summary>
Public Class Berechtigung_Plattform : Inherits _DataClass.DB.clsBerechtigung_Plattform
   Public daten As New DataTable
   Public Neuer_Datensatz As Boolean = False
   Public Mitarbeiterdaten As New DataTable


   Private mMutierer As String
   Public Property MutiererText() As String
      Get
         Return mMutierer
      End Get
      Set(ByVal Value As String)
         mMutierer = Value
      End Set
   End Property


   Public Sub Dispose()
      MyBase.Dispose()
   End Sub
   Public Function Get_Mutierer(ByVal nr As Integer) As String
      Dim mitarbeiter As New _DataClass.DB.clsMitarbeiter
      Dim dat As DataTable

      mitarbeiter.cpMainConnectionProvider = conn

      mitarbeiter.iMitarbeiternr = nr
      dat = mitarbeiter.SelectOne
      If dat.Rows.Count = 0 Then
         ' An unknown number comes back in braces, e.g. 42 gives "{42}", so callers still get
         ' displayable text.
         Get_Mutierer = "{" & nr.ToString & "}"
      Else
         ' The text is built from the employee object's members after SelectOne, as name, first
         ' name, comma, then the Tg number.
         Get_Mutierer = mitarbeiter.sName.ToString & " " & mitarbeiter.sVorname.ToString & ", " & mitarbeiter.sTgnummer.ToString
      End If
      mitarbeiter.Dispose()
      dat.Dispose()
   End Function

   Public Function Get_Data(ByVal Nr As Integer)
      cpMainConnectionProvider = conn
      iBerechtigung_PlattformNr = Nr
      conn.OpenConnection()
      Try
         daten = SelectOne()
      Finally
         conn.CloseConnection(True)
      End Try
      ' Runs after the connection is closed; iMutierer.Value throws if the loaded modifier is
      ' NULL.
      MutiererText = Get_Mutierer(iMutierer.Value)
   End Function
   Public Function Save_Data() As Integer
      cpMainConnectionProvider = conn
      ' The modifier and the modification time are stamped before Update, so the stored row
      ' records the last change.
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

   Public Function Create_Copy(Optional ByVal Basenr As Integer = 0) As Integer
      ' With zero, the fields already on the object are copied; a nonzero number loads that record
      ' first.
      If Not (Basenr = 0) Then
         Get_Data(Basenr)
      End If
      Dim keytable As New _DataClass.DB.clsMyKey_Tabelle
      keytable.cpMainConnectionProvider = conn
      Dim nr As Long
      ' A fresh key is drawn under the table name so that the inserted copy does not reuse the
      ' source's key.
      nr = keytable.get_dbkey("Berechtigung_Plattform")
      keytable.Dispose()
      cpMainConnectionProvider = conn
      iBerechtigung_PlattformNr = CInt(nr)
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
      Return iBerechtigung_PlattformNr.Value
   End Function

   Public Function Delete_Data(Optional ByVal Basenr As Integer = 0) As Integer
      If Not (Basenr = 0) Then
         Get_Data(Basenr)
      End If
      ' An inactive record is left unchanged, so no new timestamp is written; this is a soft
      ' delete through Update.
      If Not bAktiv.Value Then Exit Function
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
      If Not (Basenr = 0) Then
         Get_Data(Basenr)
      End If
      cpMainConnectionProvider = conn
      conn.OpenConnection()
      Try
         ' Removes the row itself, unlike Delete_Data, which only clears bAktiv.
         MyBase.Delete()
      Finally
         conn.CloseConnection(True)
      End Try
      Neuer_Datensatz = False
   End Function
   Public Function Add_New() As Integer
      ' The link numbers start at zero until Set_ObjektNr1 and Set_ObjektNr2 set them.
      iBerechtigungNr = 0
      iPlattformNr = 0
      sBeschreibung = ""
      iSequenz = 1
      bAktiv = True
      daErstellt_am = Now
      daMutiert_am = Now
      iMutierer = Mitarbeiternr
      cpMainConnectionProvider = conn
      ' OpenConnection sits inside Try, so a failed open is also shown in a message box and
      ' returns 0.
      Try
         conn.OpenConnection()
         Insert()
      Catch fe As Exception
         MsgBox(fe.Message)
         Return 0
      Finally
         conn.CloseConnection(True)
      End Try
      ' Reached only when Insert succeeded; a failed one showed its message and returned 0.
      Neuer_Datensatz = True
      Return iBerechtigung_PlattformNr.Value
   End Function
   Public Sub Set_ObjektNr1(ByVal Keyvalue As Integer)
      iBerechtigungNr = Keyvalue
   End Sub
   Public Sub Set_ObjektNr2(ByVal keyvalue As Integer)
      iPlattformNr = keyvalue
   End Sub
   Public Sub Set_KeyField(ByVal keyvalue As Integer)
      iBerechtigung_PlattformNr = keyvalue
   End Sub
   Public Function Get_KeyValue() As Integer
      Return iBerechtigung_PlattformNr.Value
   End Function
End Class
