Imports _DataClass.DB

''' <summary>
''' The table classes' calls that every job rests on: large result sets and database errors, through
''' SqlClient, the SQL Server stand-in and PostgreSQL.
''' </summary>
Public Class RecordTests

    <Fact>
    Public Sub A_table_larger_than_one_packet_comes_back_whole()
        TestDatabase.Connect()
        Dim link As New clsPersonal_Server
        ' Forty extra characters make each row larger, so 150 rows need more than one network
        ' packet.
        Dim marker As String = Guid.NewGuid().ToString() & New String("x"c, 40)
        For i As Integer = 1 To 150
            link.iPersonalNr = -i
            link.sBeschreibung = marker
            ' The one instance is reused; changing iPersonalNr before each Insert gives every row
            ' its own PersonalNr.
            link.Insert()
        Next
        Dim rows = link.SelectAll().Select("Beschreibung = '" & marker & "'")
        ' Negated and sorted, the numbers must be exactly 1 to 150, so no row was lost or doubled.
        Assert.Equal(Enumerable.Range(1, 150), rows.Select(Function(r) -CInt(r("PersonalNr"))).OrderBy(Function(n) n))
        For Each row In rows
            link.iPersonal_ServerNr = CInt(row("Personal_ServerNr"))
            link.Delete()
        Next
    End Sub

    <Fact>
    Public Sub A_database_error_reaches_the_caller_with_its_message()
        TestDatabase.Connect()
        Dim mitarbeiter As New clsMitarbeiter With {.iMitarbeiternr = TestDatabase.Mitarbeiternr}
        ' Connect has already inserted this Mitarbeiter, so inserting it again breaks the key; the
        ' SqlException is wrapped in an Exception naming class and method.
        Dim ex = Assert.Throws(Of Exception)(Function() mitarbeiter.Insert())
        Assert.Equal("clsMitarbeiter::Insert::Error occured.", ex.Message)
        Assert.IsType(Of SqlClient.SqlException)(ex.InnerException)
        Assert.Contains("duplicate key", ex.InnerException.Message)
        ' The failed insert leaves the existing row as it was.
        Assert.Equal("Hans", CStr(New clsMitarbeiter With {.iMitarbeiternr = TestDatabase.Mitarbeiternr}.SelectOne().Rows(0)("Vorname")))
    End Sub

End Class
