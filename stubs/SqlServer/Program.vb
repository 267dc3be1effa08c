' stubs/SqlServer: a stand-in for Microsoft SQL Server, for this project's runs and tests only.
' It listens on this machine, on the port its command line gives, speaks the part of TDS 7.4 that
' System.Data.SqlClient uses (TdsSession.vb) and runs the SQL on an in-memory SQLite database
' loaded from Person.sql (Database.vb).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Sub Main(args As String())
        Dim db As New Database(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Person.sql"))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient(), db)
            Dim thread As New Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Sub

End Module
