' Starts the Uniform connector stand-in: UniformConnector.exe <port> <databaseid> <username> <password>
Module Program

    Sub Main(ByVal args() As String)
        Connector.Start(CInt(args(0)), args(1), args(2), args(3))
        Console.WriteLine("Uniform connector stand-in listening on http://127.0.0.1:" & args(0) & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
