' Stand-in for Microsoft SQL Server, which can't run here: listens for TDS on 127.0.0.1 and runs
' what it receives on SQLite, one file per database in the data folder.
' Usage: SqlServer --data DIR [--port 1433] [--script DATABASE=FILE.sql ...]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Function Main(args As String()) As Integer
        Dim sData As String = "data", nPort As Integer = 1433
        Dim scripts As New List(Of String())
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--data" : sData = args(i + 1)
                Case "--port" : nPort = CInt(args(i + 1))
                Case "--script" : scripts.Add(args(i + 1).Split("="c, 2))
            End Select
        Next
        Directory.CreateDirectory(sData)
        SqlEngine.DataFolder = sData
        For Each s As String() In scripts
            Try
                SqlEngine.RunScript(s(0), File.ReadAllText(s(1)))
            Catch ex As Exception
                Console.Error.WriteLine("Script " & s(1) & ": " & ex.Message)
                Return 1
            End Try
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, nPort)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & nPort & ", data in " & Path.GetFullPath(sData))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New TdsSession(client).Run())
            t.IsBackground = True
            t.Start()
        Loop
    End Function

End Module
