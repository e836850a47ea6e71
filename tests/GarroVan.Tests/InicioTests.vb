Imports System.Reflection
Imports GarroVan

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class InicioTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so this resets the settings and makes a new
        ' backup folder before any form exists.
        Entorno.Preparar()
    End Sub

    <Fact>
    Public Sub AlIniciarMuestraLaConexionYSeRegistra()
        ' Iniciar returns only after the start-up pending-upload check has ended or 20 seconds
        ' have passed, so the state seen here is the one left by the form's start.
        Dim f = Entorno.Iniciar()
        Assert.IsType(Of FrmConexion)(f.PanelContenido.Controls(0))
        Assert.False(f.Visible)
        ' GetValue returns the "" default when the value is absent, so a missing registration
        ' fails EndsWith rather than throwing.
        Dim ruta = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "xunit.console", "")
        Assert.EndsWith("xunit.console.exe", ruta)
    End Sub

    <Fact>
    Public Sub CerrarLaVentanaLaOcultaSalvoAlApagarWindows()
        Dim f As New FrmPrincipal
        ' OnFormClosing is protected, so reflection calls it on a form that is never shown; the
        ' decision comes back only through the Cancel flag of the arguments passed in.
        Dim cerrando = GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim usuario As New FormClosingEventArgs(CloseReason.UserClosing, False)
        cerrando.Invoke(f, {usuario})
        Assert.True(usuario.Cancel)
        Dim apagado As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
        cerrando.Invoke(f, {apagado})
        Assert.False(apagado.Cancel)
    End Sub

    <Fact>
    Public Sub ElIdiomaCambiaLosTextosYSeGuarda()
        Dim f = Entorno.Iniciar()
        ' Index 1 selects English and index 0 Spanish, as the button texts and the saved Idioma
        ' value show.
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
        Ajustes.Contrasena = "ClaveDeLaBase1"
        Ajustes.PassQS = "ClaveDelServicio2"
        Ajustes.CadenaConexion = "Data Source=127.0.0.1,14330;User ID=sa;Password=ClaveDeLaBase1"
        Ajustes.Save()
        ' The passwords are not written as they are.
        Dim archivos = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories)
        ' The check covers every user.config found under LocalApplicationData, and all of them
        ' must lack "ClaveD", a prefix both passwords share.
        Assert.NotEmpty(archivos)
        Assert.All(archivos, Sub(a) Assert.DoesNotContain("ClaveD", File.ReadAllText(a)))
        ' Reload reads the values back from disk, so the assertions show that the stored form
        ' decodes to the original strings.
        Ajustes.Reload()
        Assert.Equal("ClaveDeLaBase1", Ajustes.Contrasena)
        Assert.Equal("ClaveDelServicio2", Ajustes.PassQS)
        Assert.Equal("Data Source=127.0.0.1,14330;User ID=sa;Password=ClaveDeLaBase1", Ajustes.CadenaConexion)
        Assert.Equal("en", Ajustes.Idioma)
        ' Kpbs and IDContrato were never set after the Reset in Preparar, so they must keep their
        ' defaults through the save and reload.
        Assert.Equal("100", Ajustes.Kpbs)
        Assert.Equal(0, Ajustes.IDContrato)
    End Sub

    ''' <summary>
    ''' Changing SelectedIndex from code does not raise SelectionChangeCommitted, so the protected
    ''' raiser is invoked to run the form's handler.
    ''' </summary>
    Private Shared Sub Elegir(ByVal f As FrmPrincipal, ByVal indice As Integer)
        f.ComboLng.SelectedIndex = indice
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ComboLng, {EventArgs.Empty})
    End Sub

End Class
