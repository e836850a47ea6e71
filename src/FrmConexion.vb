Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Resources
Imports System.Threading
Public Class FrmConexion
    ''' <summary>
    ''' Assembly whose embedded resources back rm. It is reassigned together with rm when the UI
    ''' culture changes at runtime.
    ''' </summary>
    Dim ensamblado As System.Reflection.Assembly
    ''' <summary>
    ''' Looks up the "GarroVan.textos" resources for label and message text. GetString is resolved
    ''' against the thread's current UI culture at each call.
    ''' </summary>
    Dim rm As ResourceManager
    ''' <summary>
    ''' Must be set by the caller before the database list's selection changes, since that handler
    ''' dereferences it without a check.
    ''' </summary>
    Public FormPrincipal As FrmPrincipal

    Public Sub New()

        ' Llamada necesaria para el diseñador
        InitializeComponent()
        ' Makes the values written to My.Settings on a successful connection persist across runs.
        My.Application.SaveMySettingsOnExit = True
        ensamblado = System.Reflection.Assembly.GetExecutingAssembly
        rm = New ResourceManager("GarroVan.textos", ensamblado)
        LblBases.Text = rm.GetString("Basesdedatos")
        LblPassword.Text = rm.GetString("Contrasena")
        LblServidor.Text = rm.GetString("Servidor")
        LblUsuario.Text = rm.GetString("Usuario")
        BtnGuardarCnx.Text = rm.GetString("Conectar")
        GrpAutentificacion.Text = rm.GetString("Autenticacion")
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub BtnInstancias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInstancias.Click
        Dim funciones As New FuncionesBd
        funciones.CargarInstancias(Me)
    End Sub
    ''' <summary>
    ''' Builds a connection string from the form, proves it by opening a connection, and only then
    ''' stores the credentials and connection string in settings and refreshes the database list.
    ''' </summary>
    Private Sub BtnGuardarCnx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardarCnx.Click
        Dim cadenaConexion As String
        Dim Servidor As String = CmbServidor.Text
        Dim Cadena As New SqlConnectionStringBuilder()
        Cadena.DataSource = Servidor.Trim()
        ' Connecting to the master catalog means the test only checks the server and credentials,
        ' not whether any user database exists.
        Cadena.InitialCatalog = "master"
        If RdoAut1.Checked Then
            Cadena.IntegratedSecurity = True
        Else
            Cadena.UserID = TxtUsuario.Text
            Cadena.Password = TxtPassword.Text


        End If
        cadenaConexion = Cadena.ConnectionString

        ' On a failed Open the message is shown and the method leaves inside the Using block, so
        ' the connection is still disposed and no setting is changed.
        Using Con As New SqlConnection(cadenaConexion)
            Try
                Con.Open()
            Catch ex As Exception
                MsgBox(rm.GetString("mensaje3"))
                Exit Sub
            End Try
            Con.Close()
        End Using
        ' Windows authentication is stored as "W" with blank credentials, and SQL authentication
        ' as "S" with the typed ones. If neither option is checked, these settings are left as
        ' they were, but the server and connection string are still overwritten.
        If RdoAut1.Checked Then
            My.Settings.Autentificacion = "W"
            My.Settings.Usuario = ""
            My.Settings.Contrasena = ""
        ElseIf RdoAut2.Checked Then
            My.Settings.Autentificacion = "S"
            My.Settings.Usuario = TxtUsuario.Text
            My.Settings.Contrasena = TxtPassword.Text
        End If
        ' The server is saved as typed, while the connection string uses the trimmed value.
        My.Settings.Servidor = CmbServidor.Text
        My.Settings.CadenaConexion = cadenaConexion
        Dim funciones As New FuncionesBd
        funciones.ListarBD(Me)
        MsgBox(rm.GetString("mensaje4"), MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Rebuilds the stored selection from scratch on every change and totals the sizes of all
    ''' checked databases. A size of -1 is skipped, so sizes 120, -1 and 30 give a total of 150.
    ''' </summary>
    Private Sub ChkListaBD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkListaBD.SelectedIndexChanged
        Dim lista As New ListaBD
        lista.EliminarTodo()
        Dim TotalTam As Double = 0
        Dim funciones As New FuncionesBd
        Dim tam As Double = 0
        For Each nombreBd As Object In ChkListaBD.CheckedItems
            lista.Agregar("", "", nombreBd.ToString)

            tam = funciones.ObtenerTamañoBD(nombreBd.ToString)
            If tam <> -1 Then
                TotalTam += tam

            End If
        Next

        My.Settings.TamTotal = TotalTam.ToString
        Dim Contenido = "Paquete sugerido "

        ' The suggested package is chosen from the total size, and the result is shown on the main
        ' form.
        Contenido += FormPrincipal.RespaldoIns.ObtenerPaqueteSugerido(TotalTam)
        FormPrincipal.MostrarMensaje(Contenido)

    End Sub

    Private Sub FrmConexion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim funciones As New FuncionesBd
        funciones.ListarBD(Me)
        SeleccionarBD()
        If My.Settings.Servidor <> "" Then
            CmbServidor.Text = My.Settings.Servidor
            TxtUsuario.Text = My.Settings.Usuario
            TxtPassword.Text = My.Settings.Contrasena
            If My.Settings.Autentificacion = "W" Then
                RdoAut1.Checked = True
            ElseIf My.Settings.Autentificacion = "S" Then
                RdoAut2.Checked = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Re-checks the stored databases in the list by searching for each stored name. When a name is
    ''' missing, indice ends equal to Items.Count and nothing is checked; for example, with 3 items,
    ''' an absent name leaves indice at 3.
    ''' </summary>
    Public Sub SeleccionarBD()
        Dim lista As New ListaBD
        Dim d As DataSet = lista.DevolverDS
        If d.Tables("BD").Rows.Count > 0 Then
            For x As Integer = 0 To d.Tables("BD").Rows.Count - 1
                Dim indice As Integer = 0
                For Each elemento As Object In ChkListaBD.Items
                    If d.Tables("BD").Rows(x).Item("NombreBd").ToString = elemento.ToString Then
                        Exit For
                    End If
                    indice += 1
                Next
                If indice < ChkListaBD.Items.Count Then
                    ChkListaBD.SetItemChecked(indice, True)
                End If
                ChkListaBD.Update()
            Next

        End If
    End Sub
    ''' <summary>
    ''' Switches the UI culture and removes and disposes every control except Panel1, TsStatus and
    ''' unnamed ones. RecargarTodo then rebuilds the controls through InitializeComponent in the new
    ''' culture.
    ''' </summary>
    Public Sub ChangeLocaleCultureRunTime(ByVal CultureString As String)

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(CultureString)

        Dim Culture As New CultureInfo(CultureString)
        Dim res As New ComponentResourceManager(MyBase.GetType)
        res.ApplyResources(Me, "$this", Culture)
        ' The loop iterates over a copy, because removing items from Controls while enumerating it
        ' directly would invalidate the enumeration.
        For Each ctl As Control In Me.Controls.Cast(Of Control).ToList()
            If ctl.Name = "Panel1" Or ctl.Name = "" Or ctl.Name = "TsStatus" Then

            Else
                Me.Controls.Remove(ctl)
                res.ApplyResources(ctl, ctl.Name, Culture)
                ctl.Dispose()
            End If
        Next
        ensamblado = System.Reflection.Assembly.GetExecutingAssembly
        rm = New ResourceManager("GarroVan.textos", ensamblado)
        RecargarTodo()
    End Sub
    ''' <summary>
    ''' Repeats the constructor's text setup and the Load logic for the controls recreated by
    ''' InitializeComponent.
    ''' </summary>
    Private Sub RecargarTodo()
        InitializeComponent()
        LblBases.Text = rm.GetString("Basesdedatos")
        LblPassword.Text = rm.GetString("Contrasena")
        LblServidor.Text = rm.GetString("Servidor")
        LblUsuario.Text = rm.GetString("Usuario")
        BtnGuardarCnx.Text = rm.GetString("Conectar")
        GrpAutentificacion.Text = rm.GetString("Autenticacion")
        Dim funciones As New FuncionesBd
        funciones.ListarBD(Me)
        SeleccionarBD()
        If My.Settings.Servidor <> "" Then
            CmbServidor.Text = My.Settings.Servidor
            TxtUsuario.Text = My.Settings.Usuario
            TxtPassword.Text = My.Settings.Contrasena
            If My.Settings.Autentificacion = "W" Then
                RdoAut1.Checked = True
            ElseIf My.Settings.Autentificacion = "S" Then
                RdoAut2.Checked = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' The two options are kept mutually exclusive by hand. Unchecking the other option raises its
    ''' handler, but that handler's Checked guard stops it from doing anything.
    ''' </summary>
    Private Sub RdoAut1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoAut1.CheckedChanged
        If RdoAut1.Checked Then
            PanelAut.Enabled = False
            RdoAut2.Checked = False
            TxtUsuario.Enabled = False
            TxtPassword.Enabled = False
        End If
    End Sub

    Private Sub RdoAut2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoAut2.CheckedChanged
        If RdoAut2.Checked Then
            PanelAut.Enabled = True
            RdoAut1.Checked = False
            TxtUsuario.Enabled = True
            TxtPassword.Enabled = True

        End If
    End Sub

    Private Sub LblPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblPassword.Click

    End Sub

End Class
