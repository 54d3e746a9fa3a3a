Imports _DataClass
Imports _DataClass.DB

' The database tests share Globals.conn, so no two tests run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points DataClass at the SQL Server stand-in that stubs/sqlserver/start.sh starts, and makes sure
''' the Mitarbeiter the tests act as exists.
''' </summary>
Module TestDatabase

    Public Const Mitarbeiternr As Integer = 4711
    Public ReadOnly ConnectionString As String = If(Environment.GetEnvironmentVariable("BACKEND_CONNECTIONSTRING"),
        "Data Source=127.0.0.1,14330;Initial Catalog=berechtigungen;User ID=sa;Password=standin;Encrypt=False")

    Public Function Connect() As DataClass
        Dim dc As New DataClass With {.ConnectionString = ConnectionString, .Mitarbeiternr = Mitarbeiternr}
        Dim mitarbeiter As New clsMitarbeiter With {.iMitarbeiternr = Mitarbeiternr}
        If mitarbeiter.SelectOne().Rows.Count = 0 Then
            mitarbeiter.sName = "Muster"
            mitarbeiter.sVorname = "Hans"
            mitarbeiter.sTgnummer = "T4711"
            mitarbeiter.Insert()
        End If
        Return dc
    End Function

End Module
