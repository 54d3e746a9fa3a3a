Imports _DataClass.DB
Imports System.Data.SqlClient

Namespace Global._DataClass
''' <summary>
''' Entry point for the tool's queries. Settings such as connection string and staff number go into
''' the Globals module, so every instance shares the values set last.
''' </summary>
Public Class DataClass

#Region "Properties"

    ''' <summary>
    ''' The members after Berechtigung number upward in declaration order, so Organisation is 1 and
    ''' Verwaltungmit is 6. Get_Selectiontype and Get_SelectionTypeText convert between these values
    ''' and the text that callers pass in as Type.
    ''' </summary>
    Public Enum Struktur_Selectiontype
        Berechtigung = 0
        Organisation
        Personal
        Plattform
        Server
        Verwaltungdurch
        Verwaltungmit
    End Enum

    ''' <summary>
    ''' Holds this instance's own copy of the value. Globals holds whichever value any instance set
    ''' last, so two instances can report different values here while they share one value in
    ''' Globals.
    ''' </summary>
    Private m_connectionstring As String
    ''' <summary>
    ''' The setter also copies the value into Globals, where every DataClass and the shared provider
    ''' read it.
    ''' </summary>
    Public Property ConnectionString As String
        Set(ByVal value As String)
            m_connectionstring = value
            ' The field is assigned first because Update_Connectionstring reads the property
            ' getter. If the two lines were swapped, the previous value would be copied into
            ' Globals.
            Update_Connectionstring()
        End Set
        Get
            Return m_connectionstring
        End Get
    End Property

    Private m_Mitarbeiternr As Integer
    Public Property Mitarbeiternr As Integer
        Set(ByVal value As Integer)
            m_Mitarbeiternr = value
            ' As with the connection string, the field must be set before the copy, because
            ' Update_Mitarbeiter reads it through the getter.
            Update_Mitarbeiter()
        End Set
        Get
            Return m_Mitarbeiternr
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Constructing an instance leaves Globals untouched. Earlier values stay in force until a
    ''' property is set on this instance.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Writes to two places. sConnectionString is read by the methods below that open their own
    ''' SqlConnection. conn.sConnectionString is read by the clsObjekt lookups that receive conn as
    ''' cpMainConnectionProvider. Calling this before ConnectionString is set copies Nothing into
    ''' both.
    ''' </summary>
    Public Sub Update_Connectionstring()

        Globals.sConnectionString = ConnectionString
        Globals.conn.sConnectionString = ConnectionString

    End Sub

    ''' <summary>
    ''' Can be called on its own to push this instance's current number back into Globals, for
    ''' example after another instance has overwritten it.
    ''' </summary>
    Public Sub Update_Mitarbeiter()

        Globals.Mitarbeiternr = Mitarbeiternr

    End Sub
    ''' <summary>
    ''' Needs a public parameterless constructor; GetConstructor with an empty type array finds no
    ''' other.
    ''' </summary>
    Public Shared Function CreateNew(ByVal ClassName As String) As Object

        ' Rejects a Nothing name before any reflection is attempted.
        If ClassName Is Nothing Then Throw New ArgumentNullException(ClassName)

        ' Type.GetType(String) returns Nothing instead of throwing when the name does not resolve,
        ' so the check below is what turns a bad name into an exception.
        Dim ObjType As Type = Type.GetType(ClassName)

        If ObjType Is Nothing Then


            Throw New Exception("Unknown Type " & ClassName)

        End If

        Dim Constr As System.Reflection.ConstructorInfo

        ' The empty Type array asks GetConstructor for a parameterless constructor. The same empty
        ' array is then passed to Invoke as the argument list, which works because it has no
        ' elements.
        Dim param As Type() = New Type() {}

        Constr = ObjType.GetConstructor(param)

        If Constr Is Nothing Then

            Throw New Exception("No default constructor for " & ObjType.FullName)

        End If

        ' Each call builds a fresh instance. Nothing is cached between calls.
        Return Constr.Invoke(param)

    End Function

    ''' <summary>
    ''' Instance form of the Shared overload; hands the new object back through Obj.
    ''' </summary>
    Public Sub CreateNew(ByVal ClassName As String, ByRef Obj As Object)

        If ClassName Is Nothing Then Throw New ArgumentNullException(ClassName)

        Dim ObjType As Type = Type.GetType(ClassName)

        If ObjType Is Nothing Then

            Throw New Exception("Unknown Type " & ClassName)

        End If

        Dim Constr As System.Reflection.ConstructorInfo

        Dim param As Type() = New Type() {}

        Constr = ObjType.GetConstructor(param)

        If Constr Is Nothing Then

            Throw New Exception("No default constructor for " & ObjType.FullName)

        End If

        ' The caller receives the instance through the ByRef argument. Get_Data_for_ExcelExport
        ' relies on this to fill its DBclass variable.
        Obj = Constr.Invoke(param)

    End Sub

    ''' <summary>
    ''' Example: Get_Selectiontype("Verwaltung mit") and Get_Selectiontype("VerwaltungMit") both
    ''' return Verwaltungmit, which is 6.
    ''' </summary>
    Public Function Get_Selectiontype(type As String) As Struktur_Selectiontype

        ' Unknown text falls through with no Return and yields the enum default, Berechtigung (0).
        ' "Funktionstelle" and "Organisation" both map to Organisation.
        Select Case type

            Case "Berechtigung"

                Return Struktur_Selectiontype.Berechtigung

            Case "Organisation"

                Return Struktur_Selectiontype.Organisation

            Case "Funktionstelle"

                Return Struktur_Selectiontype.Organisation

            Case "Personal"

                Return Struktur_Selectiontype.Personal

            Case "Plattform"

                Return Struktur_Selectiontype.Plattform

            Case "Server"

                Return Struktur_Selectiontype.Server

            Case "Verwaltung durch", "VerwaltungDurch"

                Return Struktur_Selectiontype.Verwaltungdurch

            Case "Verwaltung mit", "VerwaltungMit"

                Return Struktur_Selectiontype.Verwaltungmit

        End Select

    End Function

    ''' <summary>
    ''' Inverse of Get_Selectiontype. The two Verwaltung members come back in their no-space forms.
    ''' A value outside 0 to 6 matches no Case, so the function returns Nothing.
    ''' </summary>
    Public Function Get_SelectionTypeText(Type As Struktur_Selectiontype) As String

        Select Case Type

            Case Struktur_Selectiontype.Berechtigung

                Return "Berechtigung"

            ' Returns "Funktionstelle", not "Organisation". Get_Selectiontype accepts both, so the
            ' round trip still gives Organisation.
            Case Struktur_Selectiontype.Organisation

                Return "Funktionstelle"

            Case Struktur_Selectiontype.Personal

                Return "Personal"

            Case Struktur_Selectiontype.Plattform

                Return "Plattform"

            Case Struktur_Selectiontype.Server

                Return "Server"

            Case Struktur_Selectiontype.Verwaltungdurch

                Return "VerwaltungDurch"

            Case Struktur_Selectiontype.Verwaltungmit

                Return "VerwaltungMit"


        End Select

    End Function

    ''' <summary>
    ''' Scans the object table from clsObjekt for an active row whose Bezeichnung or Beschreibung
    ''' equals Type. It then runs the stored procedure named in that row's Stored_Proc_Beziehungen
    ''' through clsBeziehungen, passing 0 as the third argument. Only the first matching row is
    ''' used. If no row matches, the loop ends without a Return and the result is Nothing.
    ''' </summary>
    Public Function Get_Beziehungen(Type As String, Keyvalue As Integer) As System.Data.DataTable

        Dim s As New db.clsObjekt
        ' The provider must be assigned before SelectAll, because the query runs through it. Its
        ' connection string comes from Update_Connectionstring.
        s.cpMainConnectionProvider = conn

        Dim Objekte As System.Data.DataTable

        Objekte = s.SelectAll

        For Each row As System.Data.DataRow In Objekte.Rows

            ' VB's And and Or evaluate both sides, so Aktiv, Bezeichnung and Beschreibung are all
            ' read for every row, even when Aktiv is False.
            If row("Aktiv") = True And (row("Bezeichnung") = Type Or row("Beschreibung") = Type) Then

                Dim b As New DB.clsBeziehungen

                Return b.Get_Beziehungen(row("Stored_Proc_Beziehungen"), Keyvalue, 0)

            End If

        Next

    End Function

    ''' <summary>
    ''' Private, and called only from Get_Data_for_ExcelExport. If no active object row matches
    ''' Type, it returns Nothing, just as Get_Beziehungen does.
    ''' </summary>
    Private Function Get_Data_BezExcelExport(Type As String, Keyvalue As Integer) As System.Data.DataTable

        Dim s As New db.clsObjekt
        s.cpMainConnectionProvider = conn

        Dim Objekte As System.Data.DataTable

        Objekte = s.SelectAll

        For Each row As System.Data.DataRow In Objekte.Rows

            If row("Aktiv") = True And (row("Bezeichnung") = Type Or row("Beschreibung") = Type) Then

                Dim b As New DB.clsBeziehungen

                ' Same lookup as Get_Beziehungen; only the third argument differs, 1 instead of 0.
                Return b.Get_Beziehungen(row("Stored_Proc_Beziehungen"), Keyvalue, 1)

            End If

        Next

    End Function

    ''' <summary>
    ''' Builds one flat table per master record: one row for each active relation of record
    ''' Keyvalue, with each row repeating the master's data. Type is used three ways: it picks extra
    ''' columns through Get_Selectiontype, it names the DB class to instantiate, and it looks up the
    ''' relation procedure. Example: Type "Personal" yields the columns Key, M_Bezeichnung,
    ''' M_Beschreibung, UserID, Name, ID, Sequenz, Bezeichnung, Beschreibung, Typ and Zusatz.
    ''' </summary>
    Public Function Get_Data_for_ExcelExport(Type As String, Keyvalue As Integer) As System.Data.DataTable

        Dim Beziehungen As System.Data.DataTable
        Dim Result As New System.Data.DataTable

        ' Column order in the export: master columns, then columns for the type, then relation
        ' columns.
        Result.Columns.Add("Key", System.Type.GetType("System.Int32"))
        Result.Columns.Add("M_Bezeichnung", System.Type.GetType("System.String"))
        Result.Columns.Add("M_Beschreibung", System.Type.GetType("System.String"))

        ' Only Organisation and Personal add columns. Text that matches nothing maps to
        ' Berechtigung and adds none.
        Select Case Get_Selectiontype(Type)

            Case Struktur_Selectiontype.Organisation

                Result.Columns.Add("Funktionsnummer", System.Type.GetType("System.Int32"))

            Case Struktur_Selectiontype.Berechtigung

            Case Struktur_Selectiontype.Plattform

            Case Struktur_Selectiontype.Personal

                Result.Columns.Add("UserID", System.Type.GetType("System.String"))
                Result.Columns.Add("Name", System.Type.GetType("System.String"))

            Case Struktur_Selectiontype.Server

            Case Struktur_Selectiontype.Verwaltungdurch

            Case Struktur_Selectiontype.Verwaltungmit


        End Select

        ' These six columns are filled from each relation row and appear after any type-specific
        ' columns.
        Result.Columns.Add("ID", System.Type.GetType("System.Int32"))
        Result.Columns.Add("Sequenz", System.Type.GetType("System.Int32"))
        Result.Columns.Add("Bezeichnung", System.Type.GetType("System.String"))
        Result.Columns.Add("Beschreibung", System.Type.GetType("System.String"))
        Result.Columns.Add("Typ", System.Type.GetType("System.String"))
        Result.Columns.Add("Zusatz", System.Type.GetType("System.String"))

        Dim DBclass As Object

        ' Type must equal a class name under _DataClass.DB exactly. Type.GetType without an
        ' assembly name only searches this assembly and mscorlib. DBclass is Object, so get_data,
        ' Get_Keyvalue and the s* members bind late at run time.
        Me.CreateNew("_DataClass.DB." & Type, DBclass)

        ' The master record is loaded once, before the loop. Every export row repeats the same
        ' Key, M_Bezeichnung and M_Beschreibung.
        DBclass.get_data(Keyvalue)

        ' If no active object row matches Type, Beziehungen is Nothing, and reading its Rows in
        ' the loop throws a NullReferenceException.
        Beziehungen = Get_Data_BezExcelExport(Type, Keyvalue)

        ' x is typed Object because DataRowCollection enumerates as Object. As a result, x("ID")
        ' and the other reads bind late to the DataRow indexer.
        For Each x In Beziehungen.Rows

            ' NewRow only creates a row with Result's schema. The row becomes part of Result only
            ' through the Rows.Add calls further down, so rows filtered out there are simply
            ' discarded.
            Dim newrow = Result.NewRow()

            newrow("ID") = x("ID")
            newrow("Bezeichnung") = x("Bezeichnung")
            newrow("Beschreibung") = x("Beschreibung")
            newrow("Sequenz") = x("Sequenz")
            newrow("Typ") = x("Typ")
            newrow("Key") = DBclass.Get_Keyvalue
            newrow("M_Bezeichnung") = DBclass.sbezeichnung.ToString
            newrow("M_Beschreibung") = DBclass.sbeschreibung.ToString

            ' Relation results without a Zusatz column leave the cell DBNull instead of failing.
            Try

                newrow("Zusatz") = x("Zusatz")

            Catch ex As Exception


            End Try


            ' Must select the same cases as the column setup above. Writing to Funktionsnummer,
            ' UserID or Name only works when that column was added for the same type, so the two
            ' blocks have to change together.
            Select Case Get_Selectiontype(Type)

                Case Struktur_Selectiontype.Organisation

                    ' Funktionsnummer is an Int32 column, so the text from ToString is converted
                    ' on assignment. Text that is not numeric makes the assignment throw.
                    newrow("Funktionsnummer") = DBclass.sFunktionsstelle.ToString

                Case Struktur_Selectiontype.Berechtigung

                Case Struktur_Selectiontype.Plattform

                Case Struktur_Selectiontype.Personal

                    ' UserID and Name are string columns, so the values are stored as their
                    ' ToString text without conversion.
                    newrow("UserID") = DBclass.stgnummer.ToString
                    newrow("Name") = DBclass.sname.ToString

                Case Struktur_Selectiontype.Server

                Case Struktur_Selectiontype.Verwaltungdurch

                Case Struktur_Selectiontype.Verwaltungmit


            End Select

            ' Rows are kept only when Aktiv is True. If reading Aktiv throws, for example when the
            ' column is absent, the row is kept.
            Try

                ' Aktiv is compared through late binding. A False value skips the row, while a
                ' missing column or unreadable value falls to the Catch and keeps it.
                If x("Aktiv") = True Then

                    Result.Rows.Add(newrow)

                End If

            Catch ex As Exception

                Result.Rows.Add(newrow)

            End Try


        Next

        ' The rename happens after the loop so that the row writes above can still address the
        ' column as M_Bezeichnung.
        Select Case Get_Selectiontype(Type)

            Case Struktur_Selectiontype.Organisation

                ' Example: for Organisation the exported headers become Key, Funktionsstelle,
                ' M_Beschreibung, Funktionsnummer, ID and so on. The data does not move; only the
                ' header changes.
                Result.Columns("M_Bezeichnung").ColumnName = "Funktionsstelle"

            Case Struktur_Selectiontype.Berechtigung

            Case Struktur_Selectiontype.Plattform

            Case Struktur_Selectiontype.Personal


            Case Struktur_Selectiontype.Server


            Case Struktur_Selectiontype.Verwaltungdurch


            Case Struktur_Selectiontype.Verwaltungmit


        End Select

        ' Rows appear in the order the relation procedure returned them, minus those dropped by
        ' the Aktiv check.
        Return Result

    End Function

    ''' <summary>
    ''' Opens its own SqlConnection from Globals.sConnectionString rather than using conn. On error
    ''' it shows a message box and returns Nothing.
    ''' </summary>
    Public Function Get_Stammdaten(Tabelle As String, orderby As String) As System.Data.DataTable

        ' The same pattern is repeated in each method below: a new connection, command, adapter
        ' and DataSet per call. The Finally block closes and disposes them after success as well
        ' as after a caught error.
        Dim Command As New SqlCommand
        Dim Conn As New SqlConnection
        ' The adapter starts with empty command text. Its SelectCommand is replaced by Command
        ' before Fill runs.
        Dim Adapter As New SqlDataAdapter("", Conn)
        Dim Dset As New DataSet

        Command.CommandText = "sp_get_stammdaten"

        ' Values are assigned by index further down, so the indexes there must keep the order of
        ' these Add calls.
        Command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        Command.Parameters.Add("@Tabelle", SqlDbType.VarChar, 255)
        Command.Parameters.Add("@Orderby", SqlDbType.VarChar, 255)

        Command.Parameters(0).Value = Globals.Mitarbeiternr
        Command.Parameters(1).Value = Tabelle
        Command.Parameters(2).Value = orderby

        Command.CommandType = CommandType.StoredProcedure
        Command.Connection = Conn

        Try

            With Conn

                ' Refers to Globals.sConnectionString. The ConnectionString property must be set
                ' on some instance before this call, or Open fails into the Catch.
                .ConnectionString = sConnectionString
                .Open()

            End With

            Adapter.SelectCommand = Command
            Adapter.Fill(Dset)

            ' Tables(0) is the procedure's first result set. If the procedure returns none, this
            ' throws and ends in the message box.
            Return Dset.Tables(0)

        Catch x As Exception

            MsgBox(x.Message)

        Finally

            Conn.Close()

            Adapter.Dispose()
            Dset.Dispose()
            Command.Dispose()

        End Try


    End Function

    Public Function Get_Aktive_Funktionsstellen() As System.Data.DataTable

        Dim Funktionsstellen As New db.Funktionstelle

        Return Funktionsstellen.Get_aktive_Funktionsstellen

    End Function

    Public Function Get_Aktives_Personal() As System.Data.DataTable

        Dim Personal As New db.Personal

        Return Personal.Get_aktives_Personal()

    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object: True after the procedure runs, and
    ''' Nothing when an error was caught and shown.
    ''' </summary>
    Public Function Update_Temporaer_Berechtigung(beschreibung As String, unterlagen As String, bearbeiter As String, kontakt As String, termin As String, keyvalue As Integer, Datatype As Integer, Optional kontaktid As Integer = 0, Optional kontaktidsd As Integer = 0)

        Dim Command As New SqlCommand
        Dim Conn As New SqlConnection
        Dim Adapter As New SqlDataAdapter("", Conn)
        Dim Dset As New DataSet

        Command.CommandText = "sp_set_Temporaerberechtigung"

        Command.Parameters.Add("@Beschreibung", SqlDbType.VarChar, 1024)
        Command.Parameters.Add("@Unterlagen", SqlDbType.VarChar, 1024)
        Command.Parameters.Add("@Bearbeiter", SqlDbType.VarChar, 1024)
        Command.Parameters.Add("@Kontkat", SqlDbType.VarChar, 1024)
        ' termin is a string. It is converted to DateTime when the command runs, and text that
        ' cannot be converted ends in the message box below.
        Command.Parameters.Add("@Termin", SqlDbType.DateTime)
        Command.Parameters.Add("@KeyValue", SqlDbType.Int, 4)
        Command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        Command.Parameters.Add("@Datatype", SqlDbType.Int, 4)
        ' The optional IDs default to 0 and are sent as 0, not NULL.
        Command.Parameters.Add("@Kontaktid", SqlDbType.Int, 4)
        Command.Parameters.Add("@KontaktidSD", SqlDbType.Int, 4)

        ' Values are matched to parameters by index: index 3 receives kontakt, and index 6 takes
        ' the staff number from Globals, not from an argument.
        Command.Parameters(0).Value = beschreibung
        Command.Parameters(1).Value = unterlagen
        Command.Parameters(2).Value = bearbeiter
        Command.Parameters(3).Value = kontakt
        Command.Parameters(4).Value = termin
        Command.Parameters(5).Value = keyvalue
        Command.Parameters(6).Value = Globals.Mitarbeiternr
        Command.Parameters(7).Value = Datatype
        Command.Parameters(8).Value = kontaktid
        Command.Parameters(9).Value = kontaktidsd

        Command.CommandType = CommandType.StoredProcedure
        Command.Connection = Conn

        Try

            With Conn

                .ConnectionString = sConnectionString
                .Open()

            End With

            Adapter.SelectCommand = Command
            ' Fill is used only to execute the procedure. Any rows it returns go into Dset and are
            ' discarded when Dset is disposed.
            Adapter.Fill(Dset)

            Return True

        Catch x As Exception

            MsgBox(x.Message)

        Finally

            Conn.Close()

            Adapter.Dispose()
            Dset.Dispose()
            Command.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Sends only the key. No staff number is passed, so the result does not depend on
    ''' Globals.Mitarbeiternr.
    ''' </summary>
    Public Function Get_Temporaer_Berechtigung(Keyvalue As Integer) As System.Data.DataTable

        Dim Command As New SqlCommand
        Dim Conn As New SqlConnection
        Dim Adapter As New SqlDataAdapter("", Conn)
        Dim Dset As New DataSet

        Command.CommandText = "sp_get_Temporaerberechtigung"

        Command.Parameters.Add("@KeyValue", SqlDbType.Int, 4)

        Command.Parameters(0).Value = Keyvalue

        Command.CommandType = CommandType.StoredProcedure
        Command.Connection = Conn

        Try

            With Conn

                .ConnectionString = sConnectionString
                .Open()

            End With

            Adapter.SelectCommand = Command
            Adapter.Fill(Dset)

            Return Dset.Tables(0)

        Catch x As Exception

            MsgBox(x.Message)

        Finally

            Conn.Close()

            Adapter.Dispose()
            Dset.Dispose()
            Command.Dispose()

        End Try

    End Function


    ''' <summary>
    ''' Takes no parameters and returns the procedure's first result set as is, or Nothing after a
    ''' caught error.
    ''' </summary>
    Public Function Get_Temp_Berechtgungen() As System.Data.DataTable

        Dim Command As New SqlCommand
        Dim Conn As New SqlConnection
        Dim Adapter As New SqlDataAdapter("", Conn)
        Dim Dset As New DataSet

        Command.CommandText = "sp_get_Tempberechtigung"

        Command.CommandType = CommandType.StoredProcedure
        Command.Connection = Conn

        Try

            With Conn

                .ConnectionString = sConnectionString
                .Open()

            End With

            Adapter.SelectCommand = Command
            Adapter.Fill(Dset)

            Return Dset.Tables(0)

        Catch x As Exception

            MsgBox(x.Message)

        Finally

            Conn.Close()

            Adapter.Dispose()
            Dset.Dispose()
            Command.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Unlike the other calls, the staff number comes from the caller, not from Globals.
    ''' </summary>
    Public Function Delete_temp_Berechtigung(keyvalue As Integer, mitarbeiternr As Integer)

        Dim Command As New SqlCommand
        Dim Conn As New SqlConnection
        Dim Adapter As New SqlDataAdapter("", Conn)
        Dim Dset As New DataSet

        Command.CommandText = "sp_delete_Tempberechtigung"

        Command.Parameters.Add("@KeyValue", SqlDbType.Int, 4)
        Command.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)

        Command.Parameters(0).Value = keyvalue
        ' The caller's staff number is sent unchanged, even if it differs from the one held in
        ' Globals.
        Command.Parameters(1).Value = mitarbeiternr

        Command.CommandType = CommandType.StoredProcedure
        Command.Connection = Conn

        Try

            With Conn

                .ConnectionString = sConnectionString
                .Open()

            End With

            Adapter.SelectCommand = Command
            Adapter.Fill(Dset)

            ' True means only that the procedure ran without an exception. The number of rows it
            ' deleted is not checked. On an error the function returns Nothing after the message
            ' box.
            Return True

        Catch x As Exception

            MsgBox(x.Message)

        Finally

            Conn.Close()

            Adapter.Dispose()
            Dset.Dispose()
            Command.Dispose()

        End Try

    End Function


#End Region

End Class
End Namespace
