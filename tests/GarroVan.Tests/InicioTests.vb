Imports System.Reflection
Imports GarroVan

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class InicioTests

    Public Sub New()
        Entorno.Preparar()
    End Sub

    <Fact>
    Public Sub AlIniciarMuestraLaConexionYSeRegistra()
        Dim f = Entorno.Iniciar()
        Assert.IsType(Of FrmConexion)(f.PanelContenido.Controls(0))
        Assert.False(f.Visible)
        Dim ruta = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "xunit.console", "")
        Assert.EndsWith("xunit.console.exe", ruta)
    End Sub

    <Fact>
    Public Sub ElIdiomaCambiaLosTextosYSeGuarda()
        Dim f = Entorno.Iniciar()
        Elegir(f, 1)
        Assert.Equal("Connection", f.btnConexion.Text)
        Assert.Equal("Backups", f.btnListarRespaldos.Text)
        Assert.Equal("en", GarroVan.My.MySettings.Default.Idioma)
        Elegir(f, 0)
        Assert.Equal("Conexión", f.btnConexion.Text)
        Assert.Equal("es", GarroVan.My.MySettings.Default.Idioma)
    End Sub

    <Fact>
    Public Sub LosAjustesGuardadosConservanSusValores()
        Ajustes.Idioma = "en"
        Ajustes.Save()
        Ajustes.Reload()
        Assert.Equal("en", Ajustes.Idioma)
        Assert.Equal("100", Ajustes.Kpbs)
        Assert.Equal(0, Ajustes.IDContrato)
    End Sub

    Private Shared Sub Elegir(ByVal f As FrmPrincipal, ByVal indice As Integer)
        f.ComboLng.SelectedIndex = indice
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ComboLng, {EventArgs.Empty})
    End Sub

End Class
