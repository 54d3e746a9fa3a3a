Imports System.Data.SqlTypes
Imports _DataClass

''' <summary>
''' Each record class keeps its records as the tool uses it: Add_New, fill, Save_Data, Get_Data with
''' MutiererText, Create_Copy, Delete_Data twice and Delete. The classes are reached late-bound, so
''' each class's own methods run.
''' </summary>
Public Class RecordClassTests

    <Theory>
    <InlineData("Berechtigung")>
    <InlineData("Funktionstelle")>
    <InlineData("Personal")>
    <InlineData("Plattform")>
    <InlineData("Server")>
    <InlineData("VerwaltungDurch")>
    <InlineData("VerwaltungMit")>
    Public Sub Master_record_is_kept(name As String)
        ' dc is kept because the shared Mitarbeiternr and ConnectionString are changed on it
        ' later.
        Dim dc As DataClass = TestDatabase.Connect()
        ' record is typed Object, so every call below is late-bound and runs the concrete class's
        ' own method.
        Dim record As Object = DataClass.CreateNew("_DataClass.DB." & name)
        Dim key As Integer = record.Add_New()
        ' The fields are set as SqlString values, the type the record classes hold.
        record.sBezeichnung = New SqlString(name & " " & key)
        record.sBeschreibung = New SqlString("Beschreibung")
        record.Save_Data()

        Dim loaded As Object = DataClass.CreateNew("_DataClass.DB." & name)
        loaded.Get_Data(key)
        Assert.Equal(key, CInt(loaded.Get_Keyvalue()))
        Assert.Equal(name & " " & key, CStr(loaded.daten.Rows(0)("Bezeichnung")))
        Assert.Equal("Beschreibung", CStr(loaded.daten.Rows(0)("Beschreibung")))
        Assert.True(CBool(loaded.daten.Rows(0)("Aktiv")))
        ' MutiererText is built from the acting Mitarbeiter's Name, Vorname and Tgnummer as "Name
        ' Vorname, Tgnummer".
        Assert.Equal("Muster Hans, T4711", CStr(loaded.MutiererText))

        ' Create_Copy returns the key of a new row that keeps the source's Bezeichnung.
        Dim copy As Integer = loaded.Create_Copy()
        Assert.NotEqual(key, copy)
        Dim copied As Object = DataClass.CreateNew("_DataClass.DB." & name)
        copied.Get_Data(copy)
        Assert.Equal(name & " " & key, CStr(copied.daten.Rows(0)("Bezeichnung")))

        DeactivateTwiceThenDelete(dc, name, key)
    End Sub

    <Theory>
    <InlineData("Berechtigung_Plattform")>
    <InlineData("Berechtigung_Server")>
    <InlineData("FunktionStelle_Berechtigung")>
    <InlineData("FunktionStelle_Plattform")>
    <InlineData("FunktionStelle_Server")>
    <InlineData("Personal_Berechtigung")>
    <InlineData("Personal_FunktionStelle")>
    <InlineData("Personal_Plattform")>
    <InlineData("Personal_Server")>
    <InlineData("Plattform_Berechtigung")>
    <InlineData("Plattform_Server")>
    <InlineData("Verwaltung_Durch_Berechtigung")>
    <InlineData("Verwaltung_Durch_Plattform")>
    <InlineData("Verwaltung_Durch_Server")>
    <InlineData("Verwaltung_Mit_Berechtigung")>
    <InlineData("Verwaltung_Mit_FunktionStelle")>
    <InlineData("Verwaltung_Mit_Plattform")>
    <InlineData("Verwaltung_Mit_Server")>
    Public Sub Link_record_is_kept(name As String)
        Dim dc As DataClass = TestDatabase.Connect()
        Dim record As Object = DataClass.CreateNew("_DataClass.DB." & name)
        Dim key As Integer = record.Add_New()
        record.Set_ObjektNr1(-11)
        record.Set_ObjektNr2(-22)
        record.Save_Data()

        Dim loaded As Object = DataClass.CreateNew("_DataClass.DB." & name)
        loaded.Get_Data(key)
        Assert.Equal(key, CInt(loaded.Get_Keyvalue()))
        ' Column 0 holds the key, columns 1 and 2 the two object numbers set above.
        Assert.Equal(-11, CInt(loaded.daten.Rows(0)(1)))
        Assert.Equal(-22, CInt(loaded.daten.Rows(0)(2)))
        Assert.True(CBool(loaded.daten.Rows(0)("Aktiv")))
        Assert.Equal("Muster Hans, T4711", CStr(loaded.MutiererText))

        Dim copy As Integer = loaded.Create_Copy()
        Assert.NotEqual(key, copy)
        ' After Create_Copy the instance points at the copy, not the original.
        Assert.Equal(copy, CInt(loaded.Get_Keyvalue()))
        Dim copied As Object = DataClass.CreateNew("_DataClass.DB." & name)
        copied.Get_Data(copy)
        Assert.Equal(-11, CInt(copied.daten.Rows(0)(1)))
        Assert.Equal(-22, CInt(copied.daten.Rows(0)(2)))
        ' The copy is removed at once, so only the original remains for the deactivation checks.
        copied.Delete()

        DeactivateTwiceThenDelete(dc, name, key)

        ' With the database out of reach, Add_New shows the error and returns 0, not a record.
        Dim failing As Object = DataClass.CreateNew("_DataClass.DB." & name)
        ' An unreachable server with a one-second timeout makes the connection fail quickly.
        dc.ConnectionString = "Data Source=127.0.0.1,1;Connect Timeout=1"
        Try
            Assert.Equal(0, CInt(failing.Add_New()))
            Assert.False(CBool(failing.Neuer_Datensatz))
        Finally
            ' Finally restores the shared connection string even when an assertion fails, so later
            ' tests can still connect.
            dc.ConnectionString = TestDatabase.ConnectionString
        End Try
    End Sub

    ''' <summary>
    ''' Delete_Data leaves the record inactive; a second one, by another Mitarbeiter, changes
    ''' nothing; Delete removes it.
    ''' </summary>
    Private Sub DeactivateTwiceThenDelete(dc As DataClass, name As String, key As Integer)
        ' A fresh instance loads the record, so the checks read what was saved and not what an
        ' earlier instance held.
        Dim record As Object = DataClass.CreateNew("_DataClass.DB." & name)
        record.Get_Data(key)
        record.Delete_Data()
        record.Get_Data(key)
        Assert.False(CBool(record.daten.Rows(0)("Aktiv")))

        ' The second Delete_Data runs as a different Mitarbeiter; since the record is already
        ' inactive, Mutierer must still show the first one.
        dc.Mitarbeiternr = 4712
        record.Delete_Data()
        dc.Mitarbeiternr = TestDatabase.Mitarbeiternr
        record.Get_Data(key)
        Assert.Equal(TestDatabase.Mitarbeiternr, CInt(record.daten.Rows(0)("Mutierer")))

        ' Delete removes the row itself; Get_Data then yields an empty table instead of raising an
        ' error.
        record.Delete()
        record.Get_Data(key)
        Assert.Equal(0, CInt(record.daten.Rows.Count))
    End Sub

End Class
