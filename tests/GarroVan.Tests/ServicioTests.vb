Imports System.Reflection
Imports GarroVan

Public Class ServicioTests

    Private ReadOnly carpeta As String

    Public Sub New()
        carpeta = Entorno.Preparar()
    End Sub

    Private Shared Function Configuracion(ByVal usuario As String, ByVal clave As String) As FrmConfiguracion
        Dim principal As New FrmPrincipal With {.RespaldoIns = New Respaldo}
        Dim f As New FrmConfiguracion With {.FormPrincipal = principal}
        f.Show()
        f.TxtUsuarioBrabeTia.Text = usuario
        f.TxtPasswordUsuarioBrabeTia.Text = clave
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TxtPasswordUsuarioBrabeTia, {EventArgs.Empty})
        Return f
    End Function

    <Fact>
    Public Sub SugiereElPlanMasChicoQueAlcanza()
        Dim r As New Respaldo
        Assert.Equal("Chico", r.ObtenerPaqueteSugerido(1.5))
        Assert.Equal("Grande", r.ObtenerPaqueteSugerido(2.5))
        Assert.Equal("", r.ObtenerPaqueteSugerido(500))
    End Sub

    <Fact>
    Public Sub BuscaElCorreoYLosContratosDeLaCuenta()
        Dim f = Configuracion("prueba", "clave")
        Assert.Equal("prueba@example.com", f.TxtCorreo.Text)
        Assert.Equal("prueba@example.com", Ajustes.Correo)
        Dim contratos = DirectCast(f.Contratos.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(d) d("Descripcion").ToString())
        Assert.Equal({"Chico", "Grande", "Seleccionar"}, contratos)

        Dim mala = Configuracion("prueba", "otra")
        Assert.Equal("Usuario o contraseña incorrectos", mala.FormPrincipal.TxtMensaje.Text)
    End Sub

    <Fact>
    Public Sub AsignaSoloUnContratoDeLaCuenta()
        Dim f = Configuracion("prueba", "clave")
        f.Contratos.SelectedValue = 7
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Contratos, {EventArgs.Empty})
        Assert.Equal(7, Ajustes.IDContrato)
        Assert.Contains("IDPlanContratado=""7"" Usuario=""prueba"" Descripcion=""Chico"" Plan=""Chico"" MacID=""" & Utilerias.getMacAddress() & """", File.ReadAllText(Path.Combine(ServicioPrueba.Carpeta, "datos.xml")))

        Ajustes.IDContrato = 9
        Assert.False(f.FormPrincipal.RespaldoIns.AsignarContrato("prueba", Utilerias.Encriptar("clave")))
    End Sub

    <Fact>
    Public Sub MideLaVelocidadDeSubida()
        Dim f = Configuracion("prueba", "clave")
        f.Button1.PerformClick()
        Assert.True(CInt(f.TxtKbps.Text) > 0)
        Assert.Equal(f.TxtKbps.Text, Ajustes.Kpbsmax)
        Assert.Equal(CInt(f.TxtKbps.Text), f.TrackBar1.Value)
    End Sub

    <Fact>
    Public Sub ElPlanSeRechazaMientrasNoEstaPagado()
        Ajustes.UsuarioQS = "moroso"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 9
        Assert.True(New Respaldo().ValidarServicioUsuario(1).Err)

        ServicioQS.Servicio.MarcarPagada("prueba")
        Ajustes.UsuarioQS = "prueba"
        Ajustes.IDContrato = 7
        Dim r As New Respaldo
        Assert.False(r.ValidarServicioUsuario(1).Err)
        Assert.True(r.ValidarServicioUsuario(3).Err)
        Ajustes.IDContrato = 8
        Assert.True(r.ValidarServicioUsuario(1).Err)
    End Sub

    <Fact>
    Public Sub SubeLosPendientesRetomandoLoYaRecibido()
        ServicioQS.Servicio.MarcarPagada("prueba")
        Ajustes.UsuarioQS = "prueba"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 7
        Ajustes.Kpbs = "100"
        Dim contenido(300000) As Byte
        Call New Random(1).NextBytes(contenido)
        Dim local = Path.Combine(carpeta, "ventas-20261215 930-F.zip.des")
        File.WriteAllBytes(local, contenido)
        Dim guardado = ServicioPrueba.Guardado(7, "ventas", Path.GetFileName(local))
        Directory.CreateDirectory(Path.GetDirectoryName(guardado))
        File.WriteAllBytes(guardado & ".parte", contenido.Take(1000).ToArray())

        Dim p As New Pendientes
        p.Agregar(local, "F", "ventas", "1", "20261215 09:30:00")
        Dim principal As New FrmPrincipal With {.RespaldoIns = New Respaldo}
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
            File.AppendAllText(Path.Combine(ServicioPrueba.Carpeta, "archivos", "8", "lista.txt"), "nomina" & vbTab & nombre & vbLf)
        Next
        Dim f As New FrmDescarga With {.FormPrincipal = New FrmPrincipal With {.RespaldoIns = New Respaldo}}
        f.Show()
        f.BtnListar.PerformClick()
        Assert.Equal("nomina", f.TreeListaDescarga.Nodes(0).Text)
        Assert.Equal({"nomina-1-F.bak", "nomina-2-D.bak"}, f.TreeListaDescarga.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ServicioPrueba.CerrandoMensajes(Sub() f.FormPrincipal.RespaldoIns.DescargarRespaldos("nomina-1-F.bak", "nomina", True))
        Assert.Equal(contenido, File.ReadAllBytes(Path.Combine(ServidorPrueba.Carpeta, "nomina.mdf")))
        Assert.False(File.Exists(Path.Combine(carpeta, "nomina-1-F.bak")))
    End Sub

End Class
