' Holds process-wide state shared by the data classes, including a single connection provider
' instance created when the module initializes.
Imports _DataClass.DB
Imports System.Data.SqlClient

Namespace Global._DataClass
Module Globals

    Public Spaltendaten As System.Data.DataTable = New System.Data.DataTable

    Public Mitarbeiternr As Integer

    Public sConnectionString As String

    Public conn As New DB.clsConnectionProvider

    Public ConnectionFileName As String = ""


End Module
End Namespace
