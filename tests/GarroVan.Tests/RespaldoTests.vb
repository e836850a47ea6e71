Imports System.IO.Compression
Imports GarroVan

''' <summary>
''' Each test starts with account prueba marked as paid and using contract 7. In the service data,
''' contract 7 is on plan Chico, which has a 2 MB limit.
''' </summary>
Public Class RespaldoTests

    Private ReadOnly carpeta As String
    Private ReadOnly principal As FrmPrincipal

    Public Sub New()
        carpeta = Entorno.Preparar()
        Ajustes.CadenaConexion = ServidorPrueba.Cadena()
        Ajustes.UsuarioQS = "prueba"
        Ajustes.PassQS = "clave"
        Ajustes.IDContrato = 7
        Ajustes.TamTotal = "1"
        Ajustes.Kpbs = "1024"
        ServicioQS.Servicio.MarcarPagada("prueba")
        ' The form is never shown, and Respaldar is called on it directly with a new Respaldo
        ' instance.
        principal = New FrmPrincipal With {.RespaldoIns = New Respaldo}
    End Sub

    Private Sub Elegir(ByVal base As String, ByVal contenido As String)
        ServidorPrueba.CrearBase(base, contenido)
        Call New ListaBD().Agregar("", "", base)
    End Sub

    Private Function Guardados(ByVal base As String) As String()
        ' The file name "x" is used only to get the folder in which the service stores uploads of
        ' this base for contract 7. A missing folder counts as no uploads.
        Dim ruta = Path.GetDirectoryName(ServicioPrueba.Guardado(7, base, "x"))
        Return If(Directory.Exists(ruta), Directory.GetFiles(ruta), New String() {})
    End Function

    <Fact>
    Public Sub RespaldaComprimeEncriptaYSube()
        Elegir("compras", "contenido de compras")
        principal.Respaldar(True)

        Assert.Equal("Respaldo subido ", principal.TxtMensaje.Text)
        Dim subido = Assert.Single(Guardados("compras"))
        Assert.EndsWith("-F.zip.des", subido)
        Dim zip = Path.Combine(carpeta, "descifrado.zip")
        ' With False, the call turns the uploaded .des back into a zip, which is then opened to
        ' read the original content.
        Utilerias.EncriptarBak(FrmPrincipal.ClaveEncripta, subido, zip, False)
        Using z = ZipFile.OpenRead(zip)
            Using lector As New StreamReader(Assert.Single(z.Entries).Open())
                Assert.Equal("contenido de compras", lector.ReadToEnd())
            End Using
        End Using
        ' Apart from the zip this test made, the backup folder must hold only the uploaded file,
        ' so no intermediate files may remain there.
        Assert.Equal({Path.GetFileName(subido)}, Directory.GetFiles(carpeta).Where(Function(a) a <> zip).Select(Function(a) Path.GetFileName(a)))
        Assert.Equal(Date.Today, CDate(Ajustes.FechaUltRespaldo).Date)
    End Sub

    <Fact>
    Public Sub UnaBaseQueFallaNoDetieneALasDemas()
        Call New ListaBD().Agregar("", "", "borrada")
        Elegir("compras", "contenido de compras")
        principal.Respaldar(True)
        Assert.Single(Guardados("compras"))
        Assert.Equal(Date.Today, CDate(Ajustes.FechaUltRespaldo).Date)
    End Sub

    <Fact>
    Public Sub BorrarQuitaSoloLosRespaldosViejosDeLaBase()
        Ajustes.Borrar = "1"
        ' These names begin with "gastos" but belong to other bases, so with Borrar set to "1"
        ' only gastos-20261201 930-F.zip.des may be removed.
        Dim otros = {"gastos2-20261201 930-F.zip.des", "gastos-viejo-20261201 930-F.zip.des"}
        For Each viejo In otros.Concat({"gastos-20261201 930-F.zip.des"})
            File.WriteAllText(Path.Combine(carpeta, viejo), "x")
        Next
        Elegir("gastos", "contenido de gastos")
        principal.Respaldar(True)
        Dim subido = Path.GetFileName(Assert.Single(Guardados("gastos")))
        Assert.Equal(otros.Concat({subido}).OrderBy(Function(a) a, StringComparer.Ordinal), Directory.GetFiles(carpeta).Select(Function(a) Path.GetFileName(a)).OrderBy(Function(a) a, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub UnaSubidaQueElServicioCortaNoSeDaPorSubida()
        ServidorPrueba.Cadena()
        ' The bound 3000000 gives 3000001 bytes. Because the random bytes barely compress, the zip
        ' stays above Chico's 2 MB limit and the service rejects it.
        Dim contenido(3000000) As Byte
        Call New Random(3).NextBytes(contenido)
        File.WriteAllBytes(Path.Combine(ServidorPrueba.Carpeta, "grande.mdf"), contenido)
        Call New ListaBD().Agregar("", "", "grande")
        principal.Respaldar(True)
        Assert.StartsWith("Error al subir el respaldo:  servicio: El respaldo no cabe", principal.TxtMensaje.Text)
        Assert.Empty(Guardados("grande"))
        ' The rejected upload is kept as the one row in the pending list.
        Assert.Single(New Pendientes().DevolverDS().Tables("Pendientes").Rows)
    End Sub

    <Fact>
    Public Sub ElMismoDiaSoloRevisaLosPendientes()
        Elegir("compras", "contenido de compras")
        ' With today's date already stored as the last backup, no file is written.
        Ajustes.FechaUltRespaldo = Date.Today
        principal.Respaldar(True)
        Assert.Equal("El respaldo de hoy ya se hizo", principal.TxtMensaje.Text)
        Assert.Empty(Directory.GetFiles(carpeta))
    End Sub

    <Fact>
    Public Sub SinPagoSeDetieneEnElPlan()
        Elegir("cobros", "x")
        ' moroso is never marked as paid, so plan validation stops the run before any file is
        ' written.
        Ajustes.UsuarioQS = "moroso"
        Ajustes.IDContrato = 9
        principal.Respaldar(True)
        Assert.StartsWith("Problema al validar el plan de usuario", principal.TxtMensaje.Text)
        Assert.Empty(Directory.GetFiles(carpeta))
    End Sub

    <Fact>
    Public Sub SinCarpetaDeRespaldoNoSubeNada()
        Elegir("fallida", "x")
        Ajustes.RutaRespaldo = Path.Combine(carpeta, "no-existe")
        principal.Respaldar(True)
        Assert.Equal("Error al respaldar la base de datos", principal.TxtMensaje.Text)
        Assert.Empty(Guardados("fallida"))
    End Sub

    <Fact>
    Public Sub DesencriptaUnDesEnSuZip()
        Elegir("pedidos", "contenido de pedidos")
        principal.Respaldar(True)
        Dim des = Assert.Single(Directory.GetFiles(carpeta))
        ' The call of FrmDescarga.BtnDes_Click once its dialog has given the file.
        Utilerias.EncriptarBak("ir9ajuO4oA2CGGNLmXO9aw==", des, Path.ChangeExtension(des, Nothing) & ".zip", False)
        Using z = ZipFile.OpenRead(Path.ChangeExtension(des, Nothing) & ".zip")
            Assert.EndsWith("-F.bak", Assert.Single(z.Entries).Name)
        End Using
    End Sub

    <Fact>
    Public Sub LaHoraDeRespaldoSeComparaConHHmm()
        ' CrearConfiguracion fills the weekday hours as HH:mm text, with the same value for Monday
        ' and Sunday.
        Utilerias.CrearConfiguracion()
        Assert.Matches("^\d\d:\d\d$", Ajustes.HLunes)
        Assert.Equal(Ajustes.HLunes, Ajustes.HDomingo)
    End Sub

End Class
