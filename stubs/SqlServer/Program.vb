' SQL Server stand-in: listens on 127.0.0.1:1433 (FALCO_SQL_PORT) for System.Data.SqlClient and runs the
' statements on PostgreSQL (PG_CONNECTION); the schema comes from FALCO_DB_DIR (default "database").
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program
    Sub Main()
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Engine.ConnString = If(Environment.GetEnvironmentVariable("PG_CONNECTION"),
            "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres;Database=falcoweb")
        Dim dbDir = Path.GetFullPath(If(Environment.GetEnvironmentVariable("FALCO_DB_DIR"), "database"))
        Engine.Setup(dbDir)
        Dim port = CInt(If(Environment.GetEnvironmentVariable("FALCO_SQL_PORT"), "1433"))
        ' Binds only to the loopback address, unlike SQL Server, which can accept connections on
        ' every network interface.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SqlServer stand-in: listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(Sub() Call New TdsSession(client).Run()) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module
