' Stand-in for the online backup service: hosts QS.ISrvGarroVan on
' net.tcp://127.0.0.1:PUERTO/SrvGarroVan with the data of CARPETA (datos.xml and the stored files).
' Use: ServicioQS.exe PUERTO CARPETA
Module Programa

    Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("uso: ServicioQS.exe PUERTO CARPETA")
            Environment.Exit(2)
        End If
        Dim host = Servicio.Iniciar(CInt(args(0)), args(1))
        Console.WriteLine("Backup service stand-in on " & host.BaseAddresses(0).ToString() & "SrvGarroVan")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
