Imports _DataClass
Imports _DataClass.DB

''' <summary>
''' The jobs that rest on the database's own procedures: assignments, lookups by name, relations,
''' the export, temporary permissions and master data.
''' </summary>
Public Class DatabaseJobTests

    ''' <summary>
    ''' Ten hex characters of a fresh GUID keep names and numbers from repeated runs against the
    ''' same database from matching earlier rows.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>
    ''' Add_New must come before the fields are set and Save_Data after them; the returned record
    ''' then holds the new key for Get_Keyvalue. The calling test must have called Connect first.
    ''' </summary>
    Private Shared Function NewPersonal(name As String, tgnummer As String, Optional aktiv As Boolean = True) As Personal
        Dim record As New Personal
        record.Add_New()
        record.sName = name
        record.sTgnummer = tgnummer
        record.bAktiv = aktiv
        record.Save_Data()
        Return record
    End Function

    Private Shared Function NewFunktionstelle(bezeichnung As String, funktionsstelle As String, Optional aktiv As Boolean = True) As Funktionstelle
        Dim record As New Funktionstelle
        record.Add_New()
        record.sBezeichnung = bezeichnung
        record.sFunktionsstelle = funktionsstelle
        record.bAktiv = aktiv
        record.Save_Data()
        Return record
    End Function

    ''' <summary>
    ''' Returns one column's values in row order, so a whole column can be compared with an array in
    ''' one assertion.
    ''' </summary>
    Private Shared Function Column(table As DataTable, name As String) As Object()
        Return table.Rows.Cast(Of DataRow).Select(Function(row) row(name)).ToArray()
    End Function

    <Fact>
    Public Sub Assignments_are_kept_per_kind_and_object()
        ' Connect sets the shared connection string and the acting Mitarbeiter, which every
        ' database test here needs before its first query.
        TestDatabase.Connect()
        Dim berechtigung As New Berechtigung
        berechtigung.Add_New()
        ' -99 is what each getter returns while no assignment of that kind exists for the record.
        Assert.Equal(-99, berechtigung.Get_Verwaltung_mit())
        Assert.Equal(-99, berechtigung.Get_Verwaltung_Durch())
        Assert.Equal(-99, berechtigung.Get_Dateneigentuemer())

        berechtigung.Set_Verwaltung_mit(5, 6)
        berechtigung.Set_Verwaltung_Durch(7, 8)
        berechtigung.Set_Dateneigentuemer(9, 10)
        ' Setting the same kind again replaces the earlier assignment instead of adding one, so
        ' Get_Verwaltung_mit reads 15, not 5, while the other two kinds keep 7 and 9.
        berechtigung.Set_Verwaltung_mit(15, 16)
        Assert.Equal(15, berechtigung.Get_Verwaltung_mit())
        Assert.Equal(7, berechtigung.Get_Verwaltung_Durch())
        Assert.Equal(9, berechtigung.Get_Dateneigentuemer())

        ' The Plattform gets the same key number as the Berechtigung and still sees -99, so
        ' assignments are kept per object kind as well as per key.
        Dim plattform As New Plattform With {.iPlattformNr = berechtigung.Get_Keyvalue()}
        Assert.Equal(-99, plattform.Get_Verwaltung_mit())
    End Sub

    <Fact>
    Public Sub Get_ParentValues_returns_the_parent_record()
        TestDatabase.Connect()
        Dim parent As New Server
        Dim key As Integer = parent.Add_New()
        parent.sBezeichnung = "Rechenzentrum"
        parent.Save_Data()
        ' A fresh Server instance shows that Get_ParentValues reads the saved row from the
        ' database, not from the instance that saved it.
        Dim values As DataTable = New Server().Get_ParentValues(key)
        Assert.Equal({"Rechenzentrum"}, Column(values, "Bezeichnung"))
    End Sub

    <Fact>
    Public Sub Personal_is_found_by_tgnummer_and_an_unknown_one_is_not()
        TestDatabase.Connect()
        Dim tgnummer As String = "TG" & Unique()
        Dim person As Personal = NewPersonal("Meier", tgnummer)
        Dim found As New Personal
        ' On a match the lookup returns True and loads the found record into the same instance, so
        ' its key and name can be read afterwards.
        Assert.True(found.get_mitarbeiter_by_tgnummer(tgnummer))
        Assert.Equal(person.Get_Keyvalue(), found.Get_Keyvalue())
        Assert.Equal("Meier", found.sName.Value)
        ' A newly generated number matches no record, so the lookup returns False.
        Assert.False(New Personal().get_mitarbeiter_by_tgnummer("TG" & Unique()))
    End Sub

    <Fact>
    Public Sub Funktionstelle_is_found_by_its_Funktionsstelle()
        TestDatabase.Connect()
        Dim funktionsstelle As String = "F" & Unique()
        Dim stelle As Funktionstelle = NewFunktionstelle("Leitung", funktionsstelle)
        Dim found As New Funktionstelle
        ' As with Personal, a match returns True and loads the record into the instance that was
        ' asked.
        Assert.True(found.get_FunktionStelle_by_Funktionstelle(funktionsstelle))
        Assert.Equal(stelle.Get_Keyvalue(), found.Get_Keyvalue())
        Assert.False(New Funktionstelle().get_FunktionStelle_by_Funktionstelle("F" & Unique()))
    End Sub

    <Fact>
    Public Sub Update_Data_links_leaves_and_unlinks_a_person_and_a_Funktionstelle()
        TestDatabase.Connect()
        ' A random negative PersonalNr, between -1000 and -(Integer.MaxValue - 1), keeps this
        ' test's link rows apart from others, so the count at the end sees only them.
        Dim personalnr As Integer = -New Random().Next(1000, Integer.MaxValue)
        Dim link As New Personal_FunktionStelle
        ' A key of -1 makes Update_Data insert a new link; the new key is then read from the
        ' instance.
        link.Update_Data(-1, personalnr, -32, True)
        Dim key As Integer = link.Get_KeyValue()
        Dim loaded As New Personal_FunktionStelle
        loaded.Get_Data(key)
        Assert.Equal(personalnr, loaded.iPersonalNr.Value)
        Assert.Equal(-32, loaded.iFunktionStelleNr.Value)
        Assert.True(loaded.bAktiv.Value)

        ' With an existing key Update_Data changes that row in place; Assert.Single below shows
        ' that neither call added a second row.
        link.Update_Data(key, personalnr, -32, True)
        link.Update_Data(key, personalnr, -32, False)
        loaded.Get_Data(key)
        Assert.False(loaded.bAktiv.Value)
        ' SelectAll on the table class returns every link row; DataTable.Select then keeps those
        ' of this PersonalNr.
        Assert.Single(New clsPersonal_FunktionStelle().SelectAll().Select("PersonalNr = " & personalnr))
    End Sub

    <Fact>
    Public Sub get_funktionsbeziehungen_lists_the_actively_linked_Funktionstellen()
        TestDatabase.Connect()
        Dim person As Personal = NewPersonal("Huber", "TG" & Unique())
        Dim linked As Funktionstelle = NewFunktionstelle("Leitung", "F" & Unique())
        Dim unlinked As Funktionstelle = NewFunktionstelle("Kasse", "F" & Unique())
        Call New Personal_FunktionStelle().Update_Data(-1, person.Get_Keyvalue(), linked.Get_Keyvalue(), True)
        Dim gone As New Personal_FunktionStelle
        gone.Update_Data(-1, person.Get_Keyvalue(), unlinked.Get_Keyvalue(), True)
        ' Switching the second link off leaves its row with Aktiv false, so
        ' get_funktionsbeziehungen has to filter on Aktiv to return only the first Funktionstelle.
        gone.Update_Data(gone.Get_KeyValue(), person.Get_Keyvalue(), unlinked.Get_Keyvalue(), False)

        Dim table As DataTable = person.get_funktionsbeziehungen(person.Get_Keyvalue())
        ' CObj makes the expected array an Object array, so it compares element by element with
        ' the column values.
        Assert.Equal({CObj(linked.Get_Keyvalue())}, Column(table, "FunktionstelleNr"))
    End Sub

    <Fact>
    Public Sub Active_lists_leave_out_inactive_and_blank_named_records()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim tgnummer As String = "TG" & Unique()
        Dim active As Personal = NewPersonal("Keller", tgnummer)
        Dim inactive As Personal = NewPersonal("Alt", "TG" & Unique(), False)
        Dim blank As Personal = NewPersonal("", "TG" & Unique())
        Dim personal As DataTable = dc.Get_Aktives_Personal()
        ' DataTable.Select compares Nr with the key as quoted text; Single fails if the record is
        ' missing or listed twice.
        Dim row As DataRow = personal.Select("Nr = '" & active.Get_Keyvalue() & "'").Single()
        ' The Userid column carries the person's Tgnummer.
        Assert.Equal({CObj("Keller"), tgnummer}, {row("Name"), row("Userid")})
        ' Neither the inactive person nor the one saved with an empty name may appear.
        Assert.Empty(personal.Select("Nr = '" & inactive.Get_Keyvalue() & "' OR Nr = '" & blank.Get_Keyvalue() & "'"))

        Dim stelle As Funktionstelle = NewFunktionstelle("Kasse", "F" & Unique())
        ' Each record breaks one rule: inactive, a Bezeichnung of a single space, or a
        ' Funktionsstelle of a single space, so whitespace-only text counts as blank, not just
        ' empty text.
        Dim keys As New List(Of Integer) From {
            NewFunktionstelle("Alt", "F" & Unique(), False).Get_Keyvalue(),
            NewFunktionstelle(" ", "F" & Unique()).Get_Keyvalue(),
            NewFunktionstelle("Ohne", " ").Get_Keyvalue()}
        Dim stellen As DataTable = dc.Get_Aktive_Funktionsstellen()
        Assert.Equal("Kasse", CStr(stellen.Select("Nr = '" & stelle.Get_Keyvalue() & "'").Single()("Bezeichnung")))
        ' The keys become an IN list, e.g. keys 7, 8 and 9 give "Nr IN ('7','8','9')".
        Assert.Empty(stellen.Select("Nr IN ('" & String.Join("','", keys) & "')"))
    End Sub

    <Fact>
    Public Sub Get_Beziehungen_lists_the_linked_objects_from_either_side()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim berechtigung As New Berechtigung
        berechtigung.Add_New()
        berechtigung.sBezeichnung = "Lesen"
        berechtigung.Save_Data()
        Dim plattform As New Plattform
        plattform.Add_New()
        plattform.sBezeichnung = "Host"
        plattform.sBeschreibung = "Unix"
        plattform.Save_Data()
        Dim link As New Berechtigung_Plattform
        link.Add_New()
        ' ObjektNr1 takes the Berechtigung side of the link and ObjektNr2 the Plattform side.
        link.Set_ObjektNr1(berechtigung.Get_Keyvalue())
        link.Set_ObjektNr2(plattform.Get_Keyvalue())
        link.sBeschreibung = "lesend"
        link.iSequenz = 3
        link.Save_Data()

        ' From the Berechtigung side the row carries the Plattform's own Bezeichnung and
        ' Beschreibung, the link's Sequenz, its Aktiv flag, and the link's Beschreibung under
        ' Zusatz.
        Dim row As DataRow = dc.Get_Beziehungen("Berechtigung", berechtigung.Get_Keyvalue()).Rows.Cast(Of DataRow).Single()
        Assert.Equal({CObj(plattform.Get_Keyvalue()), "Plattform", "Host", "Unix", 3, True, "lesend"},
                     {row("ID"), row("Typ"), row("Bezeichnung"), row("Beschreibung"), row("Sequenz"), row("Aktiv"), row("Zusatz")})
        ' Asked from the Plattform side, the same link row yields the Berechtigung, so one row
        ' serves both directions.
        Dim back As DataRow = dc.Get_Beziehungen("Plattform", plattform.Get_Keyvalue()).Rows.Cast(Of DataRow).Single()
        Assert.Equal({CObj(berechtigung.Get_Keyvalue()), "Berechtigung", "Lesen"}, {back("ID"), back("Typ"), back("Bezeichnung")})
    End Sub

    <Fact>
    Public Sub Export_of_a_person_has_its_columns_and_only_active_links()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim tgnummer As String = "TG" & Unique()
        Dim person As Personal = NewPersonal("Export", tgnummer)
        Dim server As New Server
        server.Add_New()
        server.sBezeichnung = "Datenbank"
        server.Save_Data()
        Dim active As New Personal_Server
        active.Add_New()
        active.Set_ObjektNr1(person.Get_Keyvalue())
        active.Set_ObjektNr2(server.Get_Keyvalue())
        active.Save_Data()
        Dim inactive As New Personal_Plattform
        inactive.Add_New()
        inactive.Set_ObjektNr1(person.Get_Keyvalue())
        ' -1 on the far side points at no record; only the link row itself matters here.
        inactive.Set_ObjektNr2(-1)
        inactive.Save_Data()
        ' Delete_Data leaves the link row in place but inactive (see RecordClassTests), so the
        ' export has to skip it itself.
        inactive.Delete_Data()

        Dim export As DataTable = dc.Get_Data_for_ExcelExport("Personal", person.Get_Keyvalue())
        ' The master columns come first, with the person's UserID and Name, then the columns that
        ' describe each linked object.
        Assert.Equal({"Key", "M_Bezeichnung", "M_Beschreibung", "UserID", "Name", "ID", "Sequenz", "Bezeichnung", "Beschreibung", "Typ", "Zusatz"},
                     export.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Single shows that only the active Server link produced a row.
        Dim row As DataRow = export.Rows.Cast(Of DataRow).Single()
        Assert.Equal({CObj(person.Get_Keyvalue()), tgnummer, "Export", server.Get_Keyvalue(), "Server", "Datenbank"},
                     {row("Key"), row("UserID"), row("Name"), row("ID"), row("Typ"), row("Bezeichnung")})
    End Sub

    <Fact>
    Public Sub Export_of_a_Funktionstelle_renames_its_name_column_and_carries_its_number()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim number As Integer = New Random().Next(100000, 999999)
        ' The Funktionsstelle is stored as the text of a six-digit random number.
        Dim stelle As Funktionstelle = NewFunktionstelle("Abteilung", number.ToString())
        Dim person As Personal = NewPersonal("Mitglied", "TG" & Unique())
        Call New Personal_FunktionStelle().Update_Data(-1, person.Get_Keyvalue(), stelle.Get_Keyvalue(), True)

        Dim export As DataTable = dc.Get_Data_for_ExcelExport("Funktionstelle", stelle.Get_Keyvalue())
        Assert.Equal({"Key", "Funktionsstelle", "M_Beschreibung", "Funktionsnummer", "ID", "Sequenz", "Bezeichnung", "Beschreibung", "Typ", "Zusatz"},
                     export.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Dim row As DataRow = export.Rows.Cast(Of DataRow).Single()
        ' The Bezeichnung comes out under Funktionsstelle, and the Funktionsstelle text comes out
        ' as an Integer under Funktionsnummer, equal to the number it was made from.
        Assert.Equal({CObj("Abteilung"), number, person.Get_Keyvalue(), "Personal"}, {row("Funktionsstelle"), row("Funktionsnummer"), row("ID"), row("Typ")})
    End Sub

    <Fact>
    Public Sub Temporary_permissions_are_stored_replaced_listed_and_deleted()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim key As Integer = New Random().Next(1, Integer.MaxValue)
        ' Termin goes in as text and comes back as a DateTime; Mitarbeiternr is not an argument
        ' but is taken from the DataClass the test connected with.
        dc.Update_Temporaer_Berechtigung("Zugang", "Antrag", "Meier", "Tel 12", "2026-12-24", key, 2, 5, 6)
        Dim row As DataRow = dc.Get_Temporaer_Berechtigung(key).Rows(0)
        Assert.Equal({CObj("Zugang"), "Antrag", "Meier", "Tel 12", New DateTime(2026, 12, 24), TestDatabase.Mitarbeiternr, 2, 5, 6},
                     {row("Beschreibung"), row("Unterlagen"), row("Bearbeiter"), row("Kontakt"), row("Termin"), row("Mitarbeiternr"), row("Datatype"), row("Kontaktid"), row("KontaktidSD")})

        ' Called again with the same key, the record is replaced, not added; the omitted Kontaktid
        ' comes back as 0.
        dc.Update_Temporaer_Berechtigung("Zugang verlängert", "Antrag", "Meier", "Tel 12", "2027-01-31", key, 2)
        ' Get_Temp_Berechtgungen lists all temporary permissions; Single below shows the key still
        ' has one row only.
        Dim rows As DataRow() = dc.Get_Temp_Berechtgungen().Select("KeyValue = " & key)
        Assert.Equal({CObj("Zugang verlängert"), New DateTime(2027, 1, 31), 0}, {rows.Single()("Beschreibung"), rows.Single()("Termin"), rows.Single()("Kontaktid")})

        ' Deleting needs both the key and the Mitarbeiternr.
        dc.Delete_temp_Berechtigung(key, TestDatabase.Mitarbeiternr)
        Assert.Equal(0, dc.Get_Temporaer_Berechtigung(key).Rows.Count)
    End Sub

    <Fact>
    Public Sub Get_Stammdaten_returns_a_table_ordered_by_the_named_column()
        Dim dc As DataClass = TestDatabase.Connect()
        Dim marker As String = Unique()
        ' Inserted out of order, so any sorted result has to come from Get_Stammdaten itself.
        For Each name As String In {"zz", "aa", "mm"}
            Dim record As New Plattform
            record.Add_New()
            record.sBezeichnung = name & marker
            record.Save_Data()
        Next
        ' The marker suffix drops rows from other runs, and OfType(Of String) drops DBNull values.
        Dim names = Column(dc.Get_Stammdaten("Plattform", "Bezeichnung"), "Bezeichnung").OfType(Of String).Where(Function(n) n.EndsWith(marker))
        Assert.Equal({"aa" & marker, "mm" & marker, "zz" & marker}, names)
    End Sub

    <Fact>
    Public Sub Get_Stammdaten_of_a_table_that_does_not_exist_returns_Nothing()
        ' A table name that does not exist gives Nothing rather than an exception.
        Assert.Null(TestDatabase.Connect().Get_Stammdaten("Drucker", "Name"))
    End Sub

End Class
