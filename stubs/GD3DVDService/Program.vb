' Starts the stand-in for the GD3DVD web service: GD3DVDService URL USERNAME PASSWORD.
Module Program

    Sub Main(ByVal args() As String)
        If args.Length <> 3 Then
            Console.Error.WriteLine("usage: GD3DVDService URL USERNAME PASSWORD   (URL such as http://127.0.0.1:8080/)")
            Environment.Exit(2)
        End If
        Dim stub As New Service(args(1), args(2))
        stub.Start(args(0))
        Console.WriteLine("GD3DVD stand-in serving " & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
