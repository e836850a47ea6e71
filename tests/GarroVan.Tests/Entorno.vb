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
