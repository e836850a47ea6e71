Imports System.Reflection
Imports GarroVan

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class InicioTests

    Public Sub New()
        Entorno.Preparar()
    End Sub

    Private Shared Function Iniciar() As FrmPrincipal
        Dim f As New FrmPrincipal
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub AlIniciarMuestraLaConexionYSeRegistra()
        Dim f = Iniciar()
        Assert.IsType(Of FrmConexion)(f.PanelContenido.Controls(0))
        Assert.False(f.Visible)
        Dim ruta = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "xunit.console", "")
        Assert.EndsWith("xunit.console.exe", ruta)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ElIdiomaCambiaLosTextosYSeGuarda()
        Dim f = Iniciar()
        Elegir(f, 1)
        Assert.Equal("Connection", f.btnConexion.Text)
        Assert.Equal("Backups", f.btnListarRespaldos.Text)
        Assert.Equal("en", GarroVan.My.MySettings.Default.Idioma)
        Elegir(f, 0)
        Assert.Equal("Conexión", f.btnConexion.Text)
        Assert.Equal("es", GarroVan.My.MySettings.Default.Idioma)
        f.Dispose()
    End Sub

    Private Shared Sub Elegir(ByVal f As FrmPrincipal, ByVal indice As Integer)
        f.ComboLng.SelectedIndex = indice
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ComboLng, {EventArgs.Empty})
    End Sub

End Class
