Imports System.Reflection
Imports GarroVan

Public Class ServicioTests

    ''' <summary>
    ''' Folder returned by Entorno.Preparar for each test instance; later tests expect it to stay
    ''' the backup route and place local backup files inside it.
    ''' </summary>
    Private ReadOnly carpeta As String

    Public Sub New()
        carpeta = Entorno.Preparar()
    End Sub

    ''' <summary>
    ''' Builds a principal form holding a fresh Respaldo, attaches the configuration form to it,
    ''' shows it and types the account credentials; the tests read the email, contracts or error
    ''' message right after this returns, so the account lookup must run inside this helper.
    ''' </summary>
    Private Shared Function Configuracion(ByVal usuario As String, ByVal clave As String) As FrmConfiguracion
        Dim principal As New FrmPrincipal With {.RespaldoIns = New Respaldo}
        Dim f As New FrmConfiguracion With {.FormPrincipal = principal}
        f.Show()
        f.TxtUsuarioBrabeTia.Text = usuario
        f.TxtPasswordUsuarioBrabeTia.Text = clave
        ' OnLostFocus is protected on Control, so it is reached through reflection with NonPublic
        ' and Instance to raise LostFocus on the password box as if the user had left the field.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TxtPasswordUsuarioBrabeTia, {EventArgs.Empty})
        Return f
    End Function

    <Fact>
    Public Sub SugiereElPlanMasChicoQueAlcanza()
        Dim r As New Respaldo
        ' The smallest plan that fits is picked: 1.5 fits Chico, 2.5 is too big for Chico and gets
        ' Grande, and 500 fits no plan, so an empty string comes back.
        Assert.Equal("Chico", r.ObtenerPaqueteSugerido(1.5))
        Assert.Equal("Grande", r.ObtenerPaqueteSugerido(2.5))
        Assert.Equal("", r.ObtenerPaqueteSugerido(500))
    End Sub

    <Fact>
    Public Sub BuscaElCorreoYLosContratosDeLaCuenta()
        Dim f = Configuracion("prueba", "clave")
        Assert.Equal("prueba@example.com", f.TxtCorreo.Text)
        Assert.Equal("prueba@example.com", Ajustes.Correo)
        ' Descriptions come from the Descripcion column of the DataTable bound to the combo, and
        ' the expected order puts the Seleccionar entry after both plans.
        Dim contratos = DirectCast(f.Contratos.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(d) d("Descripcion").ToString())
        Assert.Equal({"Chico", "Grande", "Seleccionar"}, contratos)

        Dim mala = Configuracion("prueba", "otra")
        ' A wrong password puts its error on the principal form's TxtMensaje, not on the
        ' configuration form.
        Assert.Equal("Usuario o contraseña incorrectos", mala.FormPrincipal.TxtMensaje.Text)
    End Sub

    <Fact>
    Public Sub AsignaSoloUnContratoDeLaCuenta()
        Dim f = Configuracion("prueba", "clave")
        f.Contratos.SelectedValue = 7
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the protected
        ' OnSelectionChangeCommitted is invoked through reflection to run the contract assignment.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Contratos, {EventArgs.Empty})
        Assert.Equal(7, Ajustes.IDContrato)
        ' datos.xml in the service folder must record contract 7 with its user, description, plan
        ' and this machine's MAC address.
        Assert.Contains("IDPlanContratado=""7"" Usuario=""prueba"" Descripcion=""Chico"" Plan=""Chico"" MacID=""" & Utilerias.getMacAddress() & """", File.ReadAllText(Path.Combine(ServicioPrueba.Carpeta, "datos.xml")))

        Ajustes.IDContrato = 9
        ' Contract 7 is already assigned to this account, so asking for contract 9 with the same
        ' user and the encrypted password must return False.
        Assert.False(f.FormPrincipal.RespaldoIns.AsignarContrato("prueba", Utilerias.Encriptar("clave")))
    End Sub

    <Fact>
    Public Sub MideLaVelocidadDeSubida()
        ' A saved speed above the saved maximum opens at the maximum.
        Ajustes.Kpbs = "5000"
        Ajustes.Kpbsmax = "1000"
        Dim f = Configuracion("prueba", "clave")
        Assert.Equal(1000, f.TrackBar1.Value)
        ' After the measurement, TxtKbps must hold a positive rate, that rate is saved as Kpbsmax,
        ' and the track bar moves to the same value.
        f.Button1.PerformClick()
        Assert.True(CInt(f.TxtKbps.Text) > 0)
        Assert.Equal(f.TxtKbps.Text, Ajustes.Kpbsmax)
        Assert.Equal(CInt(f.TxtKbps.Text), f.TrackBar1.Value)
    End Sub

    <Fact>
    Public Sub CancelarLaCarpetaDejaLaDeAntes()
        Dim f = Configuracion("prueba", "clave")
        ' CerrandoMensajes returns how many dialogs it closed while the click ran; exactly one is
        ' expected, and afterwards both the setting and the text box keep the earlier folder.
        Assert.Equal(1, ServicioPrueba.CerrandoMensajes(Sub() f.BtnRutaRespaldo.PerformClick()))
        Assert.Equal(carpeta, Ajustes.RutaRespaldo)
        Assert.Equal(carpeta, f.TxtRutaRespaldo.Text)
    End Sub

    <Fact>
    Public Sub ElPlanSeRechazaMientrasNoEstaPagado()
        Ajustes.UsuarioQS = "moroso"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 9
        ' An account that has not paid fails validation even for size 1.
        Assert.True(New Respaldo().ValidarServicioUsuario(1).Err)

        ' Once prueba is marked paid, contract 7 accepts 1 but rejects 3, and contract 8 rejects
        ' even 1.
        ServicioQS.Servicio.MarcarPagada("prueba")
        Ajustes.UsuarioQS = "prueba"
        Ajustes.IDContrato = 7
        Dim r As New Respaldo
        Assert.False(r.ValidarServicioUsuario(1).Err)
        Assert.True(r.ValidarServicioUsuario(3).Err)
        Ajustes.IDContrato = 8
        Assert.True(r.ValidarServicioUsuario(1).Err)

        ' A service that can't be reached ends the check with an error.
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Binding to port 0 lets the system choose a free port; stopping the listener straight
        ' away leaves an address with nothing listening on it.
        libre.Start()
        Ajustes.UrlServicio = "net.tcp://127.0.0.1:" & CType(libre.LocalEndpoint, Net.IPEndPoint).Port & "/SrvGarroVan"
        libre.Stop()
        ' The check runs on a task with a 60 second wait, so a connection that hangs fails the
        ' test instead of blocking it.
        Dim sinServicio = Task.Run(Function() New Respaldo().ValidarServicioUsuario(1))
        Assert.True(sinServicio.Wait(60000))
        Assert.True(sinServicio.Result.Err)
    End Sub

    <Fact>
    Public Sub SubeLosPendientesRetomandoLoYaRecibido()
        ServicioQS.Servicio.MarcarPagada("prueba")
        Ajustes.UsuarioQS = "prueba"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 7
        Ajustes.Kpbs = "100"
        ' A VB array bound of 300000 gives 300001 bytes; seed 1 makes the content the same on
        ' every run.
        Dim contenido(300000) As Byte
        Call New Random(1).NextBytes(contenido)
        ' The folder name holds a space and an apostrophe and the file name holds a space, so
        ' paths with these characters must survive the upload.
        Dim local = Path.Combine(carpeta, "copias d'ayer", "ventas-20261215 930-F.zip.des")
        Directory.CreateDirectory(Path.GetDirectoryName(local))
        File.WriteAllBytes(local, contenido)
        Dim guardado = ServicioPrueba.Guardado(7, "ventas", Path.GetFileName(local))
        Directory.CreateDirectory(Path.GetDirectoryName(guardado))
        ' The .parte file holds the first 1000 bytes as already received; the upload has to
        ' continue from there for the final file to match all of the content.
        File.WriteAllBytes(guardado & ".parte", contenido.Take(1000).ToArray())

        Dim p As New Pendientes
        p.Agregar(local, "F", "ventas", "1", "20261215 09:30:00")
        Dim principal As New FrmPrincipal With {.RespaldoIns = New Respaldo}
        ' Processing the queue must upload the pending entry and then remove it, which leaves the
        ' Pendientes table empty.
        principal.pendientes()

        Assert.Equal(contenido, File.ReadAllBytes(guardado))
        Assert.Empty(New Pendientes().DevolverDS().Tables("Pendientes").Rows)
    End Sub

    <Fact>
    Public Sub ListaDescargaYRestauraLosRespaldosGuardados()
        Ajustes.UsuarioQS = "prueba"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 8
        Ajustes.CadenaConexion = ServidorPrueba.Cadena()
        Dim contenido(250000) As Byte
        Call New Random(2).NextBytes(contenido)
        For Each nombre In {"nomina-1-F.bak", "nomina-2-D.bak"}
            Dim guardado = ServicioPrueba.Guardado(8, "nomina", nombre)
            Directory.CreateDirectory(Path.GetDirectoryName(guardado))
            File.WriteAllBytes(guardado, contenido)
            ' Each line of lista.txt is database, tab, file name and a line feed; the listing
            ' below is expected to follow these entries.
            File.AppendAllText(Path.Combine(ServicioPrueba.Carpeta, "archivos", "8", "lista.txt"), "nomina" & vbTab & nombre & vbLf)
        Next
        Dim f As New FrmDescarga With {.FormPrincipal = New FrmPrincipal With {.RespaldoIns = New Respaldo}}
        f.Show()
        f.BtnListar.PerformClick()
        ' The tree groups backups under a node per database, with one child per file name.
        Assert.Equal("nomina", f.TreeListaDescarga.Nodes(0).Text)
        Assert.Equal({"nomina-1-F.bak", "nomina-2-D.bak"}, f.TreeListaDescarga.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Restoring with no backup chosen says so.
        Dim descargar = GetType(FrmDescarga).GetMethod("Descargar", BindingFlags.NonPublic Or BindingFlags.Instance)
        Assert.Equal(1, ServicioPrueba.CerrandoMensajes(Sub() descargar.Invoke(f, {Nothing})))
        ' Downloading and restoring writes the backup bytes into nomina.mdf on the test server,
        ' and the downloaded copy must not be left in the local folder.
        ServicioPrueba.CerrandoMensajes(Sub() f.FormPrincipal.RespaldoIns.DescargarRespaldos("nomina-1-F.bak", "nomina", True))
        Assert.Equal(contenido, File.ReadAllBytes(Path.Combine(ServidorPrueba.Carpeta, "nomina.mdf")))
        Assert.False(File.Exists(Path.Combine(carpeta, "nomina-1-F.bak")))
    End Sub

End Class
