' Starts the stand-in stamping service. Arguments: usuario:contrasena pairs it accepts, and
' optionally the URL to listen at (default http://localhost:8089/WSVelladorService).
Module Program
    Sub Main(args As String())
        Dim url = "http://localhost:8089/WSVelladorService"
        Dim usuarios As New Dictionary(Of String, String)
        For Each arg In args
            If arg.StartsWith("http://") Then url = arg Else usuarios(arg.Split(":"c)(0)) = arg.Substring(arg.IndexOf(":"c) + 1)
        Next
        Dim servicio As New Servicio(url, usuarios)
        servicio.Start()
        Console.WriteLine("WSVellador stand-in listening at " & url)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
