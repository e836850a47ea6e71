' Stand-in for SQL Server: starts the TDS stand-in and its SQL Browser answer on 127.0.0.1.
' Use: ServidorSql.exe PUERTO USUARIO CONTRASEÑA CARPETA_DE_DATOS
Module Programa

    Sub Main(ByVal args As String())
        If args.Length < 4 Then
            Console.Error.WriteLine("uso: ServidorSql.exe PUERTO USUARIO CONTRASEÑA CARPETA_DE_DATOS")
            Environment.Exit(2)
        End If
        Dim servidor As New ServidorTds(CInt(args(0)), args(1), args(2), args(3))
        servidor.Iniciar()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & servidor.Puerto & ", instance " & ServidorTds.Instancia)
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module
