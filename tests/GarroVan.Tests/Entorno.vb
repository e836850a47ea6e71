Imports GarroVan

''' <summary>
''' Fresh settings for each test: the service address points at this machine and the backups go to
''' a folder of their own.
''' </summary>
Friend Module Entorno

    Public Const PuertoServicio As Integer = 18523

    Public ReadOnly Property Ajustes As GarroVan.My.MySettings
        Get
            Return GarroVan.My.MySettings.Default
        End Get
    End Property

    Public Function Preparar() As String
        Ajustes.Reset()
        Ajustes.UrlServicio = "net.tcp://127.0.0.1:" & PuertoServicio & "/SrvGarroVan"
        Dim carpeta = Path.Combine(Path.GetTempPath(), "garrovan-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        Ajustes.RutaRespaldo = carpeta
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pendientes.xml"))
        Return carpeta
    End Function

End Module

''' <summary>
''' One SQL Server stand-in for all the tests, on a free loopback port, with user sa.
''' </summary>
Friend Module ServidorPrueba

    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "garrovan-sql-" & Guid.NewGuid().ToString("N"))
    Private servidor As ServidorSql.ServidorTds

    Public Function Cadena(Optional ByVal clave As String = "Clave1") As String
        If servidor Is Nothing Then
            servidor = New ServidorSql.ServidorTds(0, "sa", "Clave1", Carpeta)
            servidor.Iniciar()
        End If
        Return "Data Source=127.0.0.1," & servidor.Puerto & ";Initial Catalog=master;User ID=sa;Password=" & clave
    End Function

    Public Sub CrearBase(ByVal nombre As String, ByVal contenido As String)
        Cadena()
        File.WriteAllText(Path.Combine(Carpeta, nombre & ".mdf"), contenido)
    End Sub

End Module
