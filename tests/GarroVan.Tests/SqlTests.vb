Imports GarroVan

Public Class SqlTests

    Private ReadOnly carpeta As String

    Public Sub New()
        carpeta = Entorno.Preparar()
        ' 1572864 characters is 1.5 × 1024 × 1024, which is why size and plan checks in this class
        ' expect 1.5.
        ServidorPrueba.CrearBase("ventas", New String("v"c, 1572864))
        Ajustes.CadenaConexion = ServidorPrueba.Cadena()
    End Sub

    <Fact>
    Public Sub ListaLasBasesSinLasDelSistema()
        Dim frm As New FrmConexion
        Dim f As New FuncionesBd
        ' ListarBD fills ChkListaBD from the server, and the system databases master and tempdb
        ' must be left out.
        f.ListarBD(frm)
        Dim nombres = frm.ChkListaBD.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList()
        Assert.Contains("ventas", nombres)
        Assert.DoesNotContain("master", nombres)
        Assert.DoesNotContain("tempdb", nombres)
    End Sub

    <Fact>
    Public Sub ObtieneElTamanoDeCadaBase()
        Dim f As New FuncionesBd
        ' The size is 1.5 for an existing database and 0 for a missing one; a bad or empty
        ' connection string gives -1 instead.
        Assert.Equal(1.5, f.ObtenerTamañoBD("ventas"))
        Assert.Equal(0, f.ObtenerTamañoBD("noexiste"))
        Ajustes.CadenaConexion = ServidorPrueba.Cadena("mala")
        Assert.Equal(-1, f.ObtenerTamañoBD("ventas"))
        Ajustes.CadenaConexion = ""
        Assert.Equal(-1, f.ObtenerTamañoBD("ventas"))
    End Sub

    <Fact>
    Public Sub RespaldaEnLaCarpetaOFallaSiLaBaseNoExiste()
        ' Type F ends the backup name in -F.bak, and the file written to RutaArchivo has exactly
        ' the 1572864 bytes of the database content.
        Dim r As New Respaldo With {.NomBD = "ventas", .TipoRespaldo = "F", .RutaArchivo = carpeta}
        Assert.False(r.Respaldar().Err)
        Assert.EndsWith("-F.bak", r.NombreRespaldo)
        Assert.Equal(1572864, New FileInfo(r.NombreRespaldo).Length)

        r.NomBD = "noexiste"
        Dim resp = r.Respaldar()
        Assert.True(resp.Err)
        ' On failure the response message carries the server's own text saying the database does
        ' not exist.
        Assert.Contains("does not exist", resp.mensaje)
    End Sub

    <Fact>
    Public Sub RestauraUnBakYFallaSinArchivo()
        ServidorPrueba.CrearBase("copia", "contenido viejo")
        Dim contenido = New String("c"c, 1200000)
        ' The name follows the database-date time-type.bak pattern that the restore receives.
        Dim bak = Path.Combine(carpeta, "copia-20261215 930-F.bak")
        File.WriteAllText(bak, contenido)
        ' A session left open in the database is ended so that the restore can take it.
        Using abierta As New SqlClient.SqlConnection(ServidorPrueba.Cadena().Replace("master", "copia") & ";Enlist=false")
            abierta.Open()
            ' After a successful restore the .bak file is deleted, as the checks below show.
            Utilerias.LlamarRestaurar(bak, "copia", True)
        End Using
        Assert.Equal(contenido, File.ReadAllText(Path.Combine(ServidorPrueba.Carpeta, "copia.mdf")))
        Assert.False(File.Exists(bak))

        ' A zip that can't be unzipped is not restored.
        Dim zip = Path.Combine(carpeta, "copia-20261215 931-F.zip")
        File.WriteAllText(zip, "no es un respaldo")
        ' An invalid zip leaves copia.mdf holding the content from the earlier restore.
        Utilerias.LlamarRestaurar(zip, "copia", True)
        Assert.Equal(contenido, File.ReadAllText(Path.Combine(ServidorPrueba.Carpeta, "copia.mdf")))

        Dim r As New Respaldo With {.NomBD = "copia", .RutaArchivo = bak}
        ' The .bak was already deleted by the earlier restore, so RestaurarBD must report an
        ' error.
        Assert.True(r.RestaurarBD("WITH REPLACE").Err)
    End Sub

    <Fact>
    Public Sub EncuentraLaInstancia()
        Dim frm As New FrmConexion
        Dim f As New FuncionesBd
        f.CargarInstancias(frm)
        Assert.Contains("127.0.0.1\" & ServidorSql.ServidorTds.Instancia, frm.CmbServidor.Items.Cast(Of Object).Select(Function(i) i.ToString()))
    End Sub

    <Fact>
    Public Sub MarcarBasesLasGuardaConSuTamano()
        Dim f As New FrmPrincipal With {.RespaldoIns = New Respaldo}
        Dim conexion As New FrmConexion With {.FormPrincipal = f}
        conexion.Show()
        Dim indice = conexion.ChkListaBD.Items.IndexOf("ventas")
        conexion.ChkListaBD.SetItemChecked(indice, True)
        ' Checking the item and then selecting it saves the database list with its size and posts
        ' the suggested plan: 1.5 fits Chico.
        conexion.ChkListaBD.SelectedIndex = indice
        Assert.Contains("<NombreBd>ventas</NombreBd>", Ajustes.ListaBD)
        Assert.Equal("1.5", Ajustes.TamTotal)
        Assert.Equal("Paquete sugerido Chico", f.TxtMensaje.Text)
    End Sub

End Class
