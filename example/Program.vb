' Uses both libraries the way the tool does, against the SQL Server stand-in that
' stubs/sqlserver/start.sh starts: bash stubs/sqlserver/start.sh && dotnet run --project example
Imports _DataClass
Imports _DataClass.DB
Imports _Generic_Event_Handler

Module Program

    Sub Main()
        Dim dc As New DataClass
        dc.ConnectionString = If(Environment.GetEnvironmentVariable("BACKEND_CONNECTIONSTRING"),
            "Data Source=127.0.0.1,14330;Initial Catalog=berechtigungen;User ID=sa;Password=standin;Encrypt=False")
        ' Employee number 1 is the one looked up by Get_Mutierer further down, and the employee
        ' row below is created under that same number.
        dc.Mitarbeiternr = 1
        Dim mitarbeiter As New clsMitarbeiter With {.iMitarbeiternr = 1}
        ' The employee is inserted only when SelectOne finds no row for number 1, so running the
        ' example again adds no second employee.
        If mitarbeiter.SelectOne().Rows.Count = 0 Then
            mitarbeiter.sName = "Beispiel"
            mitarbeiter.sVorname = "Anna"
            mitarbeiter.sTgnummer = "T0001"
            mitarbeiter.Insert()
        End If

        Dim events As New Generic_Event_Handler
        ' The handler only prints; the event is raised further down by an explicit
        ' Fire_MainObject_Saved call, after the Berechtigung has been saved.
        AddHandler events.MainObject_Saved, Sub(keyvalue, parentid) Console.WriteLine($"Event MainObject_Saved: Keyvalue={keyvalue}, parentid={parentid}")

        Dim berechtigung As New Berechtigung
        berechtigung.Add_New()
        berechtigung.sBezeichnung = "Lesen"
        berechtigung.sBeschreibung = "Lesezugriff"
        berechtigung.Save_Data()
        events.Fire_MainObject_Saved(berechtigung.Get_Keyvalue(), berechtigung.iParentID.Value)
        Console.WriteLine($"Berechtigung {berechtigung.Get_Keyvalue()}: {berechtigung.sBezeichnung}, saved by {New Berechtigung().Get_Mutierer(dc.Mitarbeiternr)}")

        Dim plattform As New Plattform
        plattform.Add_New()
        plattform.sBezeichnung = "Host"
        plattform.sBeschreibung = "Unix-Server"
        plattform.Save_Data()
        Console.WriteLine($"Plattform {plattform.Get_Keyvalue()}: {plattform.sBezeichnung}")

        Dim link As New Berechtigung_Plattform
        link.Add_New()
        ' The link takes the keys of both objects, and it reads them only after each object has
        ' been saved by its own Save_Data call.
        link.Set_ObjektNr1(berechtigung.Get_Keyvalue())
        link.Set_ObjektNr2(plattform.Get_Keyvalue())
        link.sBeschreibung = "nur lesend"
        link.Save_Data()
        Console.WriteLine($"Berechtigung_Plattform {link.Get_Keyvalue()}: {link.iBerechtigungNr} -> {link.iPlattformNr}")

        Print("Relations of the Berechtigung", dc.Get_Beziehungen("Berechtigung", berechtigung.Get_Keyvalue()))
        Print("Export of the Berechtigung", dc.Get_Data_for_ExcelExport("Berechtigung", berechtigung.Get_Keyvalue()))
        Print("Table Berechtigung", New clsBerechtigung().SelectAll())
        Print("Table Plattform", New clsPlattform().SelectAll())
        Print("Table Berechtigung_Plattform", New clsBerechtigung_Plattform().SelectAll())
    End Sub

    ''' <summary>
    ''' Prints a blank line, the title, a header of the table's column names, and then one line per
    ''' row.
    ''' </summary>
    Private Sub Print(title As String, table As DataTable)
        Console.WriteLine()
        Console.WriteLine(title & ":")
        Console.WriteLine("  " & String.Join(" | ", table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each row As DataRow In table.Rows
            ' Each row's values are joined by " | " in column order, so the line matches the
            ' header above it, and a DBNull field shows as empty text.
            Console.WriteLine("  " & String.Join(" | ", row.ItemArray))
        Next
    End Sub

End Module
