Imports GarroVan

''' <summary>
''' Fresh settings for each test: the service address points at this machine and the backups go to
''' a folder of their own.
''' </summary>
Friend Module Entorno

    Public ReadOnly Property Ajustes As GarroVan.My.MySettings
        Get
            Return GarroVan.My.MySettings.Default
        End Get
    End Property

    Public Function Preparar() As String
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("es")
        Ajustes.Reset()
        Ajustes.UrlServicio = ServicioPrueba.Url
        Dim carpeta = Path.Combine(Path.GetTempPath(), "garrovan-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        Ajustes.RutaRespaldo = carpeta
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pendientes.xml"))
        Return carpeta
    End Function

    ''' <summary>
    ''' Starts the main window as the program does, lets the pending-upload check that the start
    ''' begins end on this thread, and stops the timers.
    ''' </summary>
    Public Function Iniciar() As FrmPrincipal
        Dim f As New FrmPrincipal
        f.Show()
        Dim limite = DateTime.Now.AddSeconds(20)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While f.RespaldoIns.Subiendo AndAlso DateTime.Now < limite
        f.TimerPendientes.Enabled = False
        f.TimerRespaldar.Enabled = False
        Return f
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

''' <summary>
''' One backup service stand-in for all the tests, hosted here on a free loopback port. The account
''' "prueba" owns contracts 7 and 8, "moroso" contract 9; "prueba" is set paid by the tests that
''' need it, "moroso" never is.
''' </summary>
Friend Module ServicioPrueba

    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "garrovan-qs-" & Guid.NewGuid().ToString("N"))
    Private direccion As String

    Public ReadOnly Property Url As String
        Get
            If direccion Is Nothing Then
                Directory.CreateDirectory(Carpeta)
                File.WriteAllText(Path.Combine(Carpeta, "datos.xml"),
                    "<Datos><Cuenta Usuario='prueba' Password='clave' Email='prueba@example.com' />" &
                    "<Cuenta Usuario='moroso' Password='clave' Email='moroso@example.com' />" &
                    "<Contrato IDPlanContratado='7' Usuario='prueba' Descripcion='Chico' Plan='Chico' MacID='' />" &
                    "<Contrato IDPlanContratado='8' Usuario='prueba' Descripcion='Grande' Plan='Grande' MacID='otra' />" &
                    "<Contrato IDPlanContratado='9' Usuario='moroso' Descripcion='Chico' Plan='Chico' MacID='' />" &
                    "<Plan Nombre='Grande' LimiteMB='100' /><Plan Nombre='Chico' LimiteMB='2' /></Datos>")
                Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                l.Start()
                Dim puerto = CType(l.LocalEndpoint, Net.IPEndPoint).Port
                l.Stop()
                ServicioQS.Servicio.Iniciar(puerto, Carpeta)
                direccion = "net.tcp://127.0.0.1:" & puerto & "/SrvGarroVan"
            End If
            Return direccion
        End Get
    End Property

    Public Function Guardado(ByVal contrato As Integer, ByVal base As String, ByVal nombre As String) As String
        Return Path.Combine(Carpeta, "archivos", contrato.ToString(), base, nombre)
    End Function

    ''' <summary>
    ''' Runs a call of the program that shows message boxes or dialogs, closes them and counts them.
    ''' </summary>
    Public Function CerrandoMensajes(ByVal accion As Action) As Integer
        Dim antes = Application.OpenForms.Cast(Of Form).ToList()
        Dim cerradas As New HashSet(Of Form)
        Dim hilo As New Threading.Thread(Sub() accion())
        hilo.IsBackground = True
        hilo.Start()
        Dim limite = DateTime.Now.AddSeconds(60)
        While hilo.IsAlive AndAlso DateTime.Now < limite
            For Each caja In Application.OpenForms.Cast(Of Form).Except(antes).ToList()
                cerradas.Add(caja)
                caja.BeginInvoke(New Action(AddressOf caja.Close))
            Next
            Threading.Thread.Sleep(100)
        End While
        Assert.False(hilo.IsAlive)
        Return cerradas.Count
    End Function

End Module
