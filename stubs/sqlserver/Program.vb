' Stand-in for SQL Server, for this project's tests and example only: SQL Server can't be had on
' these machines. It speaks the part of TDS 7.4 that System.Data.SqlClient uses here and hands each
' stored-procedure call on to PostgreSQL, where the database's tables and procedures live
' (001_DataClassDB/db/schema.sql).
'
' Settings, from the environment:
'   STANDIN_LISTEN    address:port to listen on (default 127.0.0.1:14330)
'   STANDIN_POSTGRES  the PostgreSQL connection string
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program

    Sub Main()
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim listenAt As String = If(Environment.GetEnvironmentVariable("STANDIN_LISTEN"), "127.0.0.1:14330")
        Dim postgres As String = If(Environment.GetEnvironmentVariable("STANDIN_POSTGRES"), "Host=127.0.0.1;Port=54330;Username=postgres;Database=berechtigungen")
        Dim colon As Integer = listenAt.LastIndexOf(":"c)
        Dim listener As New TcpListener(IPAddress.Parse(listenAt.Substring(0, colon)), CInt(listenAt.Substring(colon + 1)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on " & listenAt)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Call New TdsSession(client, postgres).Run())
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

End Module
