Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports System.Reflection
Imports System.Resources

Public Class FrmConfiguracion

    ''' <summary>
    ''' Holds the two localized backup-type labels that every day combo shows: index 0 is the full
    ''' type, stored in settings as "F", and index 1 is the differential type, stored as "D". The
    ''' combo handlers compare each combo's Text against these strings, so the labels must be
    ''' reloaded whenever the culture changes.
    ''' </summary>
    Dim tiposresp(1) As String
    Dim ensamblado As Assembly
    ''' <summary>
    ''' Text lookups for the form go through this manager, which reads the assembly's "textos"
    ''' table. It is rebuilt after a culture change, before RecargarTodo reads from it.
    ''' </summary>
    Dim rm As ResourceManager

    ''' <summary>
    ''' The main form must be set before this form loads. Load, ObtenerContratos, the backup button,
    ''' the e-mail lookup and the contract handler all call through it and its RespaldoIns object.
    ''' </summary>
    Public FormPrincipal As FrmPrincipal

    ''' <summary>
    ''' Turning on SaveMySettingsOnExit matters because several handlers below change settings
    ''' without calling Save. Those values are written only when the application exits.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        My.Application.SaveMySettingsOnExit = True
        ensamblado = Assembly.GetExecutingAssembly
        rm = New ResourceManager("GarroVan.textos", ensamblado)

        ' The labels are filled here, before Load runs CargarCmbTipos, because the combos are
        ' built from this array.
        tiposresp(0) = rm.GetString("tipoCompleto")
        tiposresp(1) = rm.GetString("tipoDiferencial")

        LblDomingo.Text = rm.GetString("Domingo")
        LblLunes.Text = rm.GetString("Lunes")
        LlMartes.Text = rm.GetString("Martes")
        LblMiercoles.Text = rm.GetString("Miercoles")
        LblJueves.Text = rm.GetString("Jueves")
        LblViernes.Text = rm.GetString("Viernes")
        LblSabado.Text = rm.GetString("Sabado")
        GroupBox1.Text = rm.GetString("ServicioOnline")
        GroupBox2.Text = rm.GetString("Correo")
        LblCorreo.Text = rm.GetString("Correo")
        ChkCorreoError.Text = rm.GetString("Enviarmaile")
        ChkCorreoCompletar.Text = rm.GetString("Enviarmailc")
        LblRutaRespaldo.Text = rm.GetString("RespaldoCarpeta")
        Label3.Text = rm.GetString("LimiteT")
        Button1.Text = rm.GetString("Velocidad")
        BtnRespaldar.Text = rm.GetString("Respaldar")
        ChkBorrar.Text = rm.GetString("Borrarsemana")
        Label2.Text = rm.GetString("Usuario")
        Label1.Text = rm.GetString("Contrasena")
        Label4.Text = rm.GetString("Contrato")
        ChkBorrar.Text = rm.GetString("Borrarsemana")
    End Sub

    ''' <summary>
    ''' Load runs its steps in order: day combos and times, backup folder, e-mail checkboxes,
    ''' account, speed, contracts, and then the speed slider last.
    ''' </summary>
    Private Sub FrmConfiguracion_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        CargarCmbTipos()

        TxtRutaRespaldo.Text = My.MySettings.Default.RutaRespaldo
        ' An empty backup folder falls back to the application's own directory, and that directory
        ' is also stored in settings so later reads see a path.
        If My.MySettings.Default.RutaRespaldo <> "" Then
            OpenFileDialog1.InitialDirectory = My.MySettings.Default.RutaRespaldo
        Else
            TxtRutaRespaldo.Text = My.Application.Info.DirectoryPath.ToString
            My.MySettings.Default.RutaRespaldo = My.Application.Info.DirectoryPath.ToString
        End If


        ' Flags are stored as the strings "1" and "0", and any other value shows as unchecked.
        ' Setting Checked raises CheckedChanged, whose handler writes the flag back and saves.
        If My.MySettings.Default.CorreoCompleto = "1" Then
            ChkCorreoCompletar.Checked = True
        Else
            ChkCorreoCompletar.Checked = False
        End If

        If My.MySettings.Default.CorreoError = "1" Then
            ChkCorreoError.Checked = True
        Else
            ChkCorreoError.Checked = False
        End If
        If My.MySettings.Default.Borrar = "1" Then
            ChkBorrar.Checked = True
        Else
            ChkBorrar.Checked = False
        End If

        ' Filling the account boxes raises their TextChanged handlers, which write the same values
        ' back to settings.
        TxtUsuarioBrabeTia.Text = My.MySettings.Default.UsuarioQS
        TxtPasswordUsuarioBrabeTia.Text = My.MySettings.Default.PassQS

        TxtKbps.Text = My.MySettings.Default.Kpbs
        TxtCorreo.Text = My.Settings.Correo

        ' This runs only after both account boxes are filled, because ObtenerContratos does
        ' nothing unless the user and password are both non-empty.
        ObtenerContratos()

        If My.MySettings.Default.Kpbsmax <> "" Then
            ' Kpbsmax is a string that converts implicitly to the slider's integer Maximum. It
            ' must be applied before Value is set on the next line.
            TrackBar1.Maximum = My.MySettings.Default.Kpbsmax
        End If
        ' The speed text is clamped into the slider's range. For example, with "250" and a Maximum
        ' of 100, Val gives 250, Min gives 100 and Max keeps 100. Empty or non-numeric text gives
        ' Val 0, which becomes Minimum.
        TrackBar1.Value = Math.Max(TrackBar1.Minimum, Math.Min(CInt(Val(TxtKbps.Text)), TrackBar1.Maximum))


    End Sub


#Region "Tipos de respaldo"
    ''' <summary>
    ''' Rebuilds the seven day combos with the two type labels and selects each day's stored type,
    ''' where any value other than "F" shows as differential. It then loads the per-day times.
    ''' Errors in either phase are swallowed, so a failure leaves the controls partly filled.
    ''' </summary>
    Public Sub CargarCmbTipos()
        Try
            CmbDomingo.Items.Clear()
            CmbLunes.Items.Clear()
            CmbMartes.Items.Clear()
            CmbMiercoles.Items.Clear()
            CmbJueves.Items.Clear()
            CmbViernes.Items.Clear()
            CmbSabado.Items.Clear()

            ' Items are added in array order, so item 0 is always the full type and item 1 the
            ' differential type in every combo.
            For i As Integer = 0 To tiposresp.Length - 1
                CmbDomingo.Items.Add(tiposresp(i))
                CmbLunes.Items.Add(tiposresp(i))
                CmbMartes.Items.Add(tiposresp(i))
                CmbMiercoles.Items.Add(tiposresp(i))
                CmbJueves.Items.Add(tiposresp(i))
                CmbViernes.Items.Add(tiposresp(i))
                CmbSabado.Items.Add(tiposresp(i))
            Next

            ' Setting Text to a matching item selects it and fires the combo's
            ' SelectedIndexChanged. For "F" that calls OrganizarTipoResp, which resets every other
            ' day to "D". So if Sunday and Wednesday were both "F", Sunday is processed first and
            ' Wednesday reads "D" by the time its turn comes.
            If My.Settings.Domingo = "F" Then
                CmbDomingo.Text = tiposresp(0)
            Else
                If My.Settings.Domingo = "D" Then
                    CmbDomingo.Text = tiposresp(1)
                Else
                    CmbDomingo.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Lunes = "F" Then
                CmbLunes.Text = tiposresp(0)
            Else
                If My.Settings.Lunes = "D" Then
                    CmbLunes.Text = tiposresp(1)
                Else
                    CmbLunes.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Martes = "F" Then
                CmbMartes.Text = tiposresp(0)
            Else
                If My.Settings.Martes = "D" Then
                    CmbMartes.Text = tiposresp(1)
                Else
                    CmbMartes.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Miercoles = "F" Then
                CmbMiercoles.Text = tiposresp(0)
            Else
                If My.Settings.Miercoles = "D" Then
                    CmbMiercoles.Text = tiposresp(1)
                Else
                    CmbMiercoles.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Jueves = "F" Then
                CmbJueves.Text = tiposresp(0)
            Else
                If My.Settings.Jueves = "D" Then
                    CmbJueves.Text = tiposresp(1)
                Else
                    CmbJueves.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Viernes = "F" Then
                CmbViernes.Text = tiposresp(0)
            Else
                If My.Settings.Viernes = "D" Then
                    CmbViernes.Text = tiposresp(1)
                Else
                    CmbViernes.Text = tiposresp(1)
                End If
            End If

            If My.Settings.Sabado = "F" Then
                CmbSabado.Text = tiposresp(0)
            Else
                If My.Settings.Sabado = "D" Then
                    CmbSabado.Text = tiposresp(1)
                Else
                    CmbSabado.Text = tiposresp(1)
                End If
            End If

        Catch ex As Exception

        End Try

        'ahora cargamos las horas
        Try

            ' A non-empty Sunday time is taken to mean all seven times were saved, so all seven
            ' are copied as they are.
            If My.Settings.HDomingo <> "" Then
                DtDomingo.Text = My.Settings.HDomingo
                DtLunes.Text = My.Settings.HLunes
                DtMartes.Text = My.Settings.HMartes
                DtMiercoles.Text = My.Settings.HMiercoles
                DtJueves.Text = My.Settings.HJueves
                DtViernes.Text = My.Settings.HViernes
                DtSabado.Text = My.Settings.HSabado
            Else
                ' With no saved times, all seven days get one random time. Next(9, 19) gives hours
                ' 9 to 18 and Next(1, 59) gives minutes 1 to 58, for example "14:7". Each picker's
                ' ValueChanged then stores it as "14:07". A parse failure is swallowed by the
                ' Catch.
                Dim rnd As New Random
                Dim horaaleatoria As String
                horaaleatoria = (rnd.Next(9, 19).ToString & ":" & rnd.Next(1, 59).ToString)
                DtDomingo.Text = horaaleatoria
                DtLunes.Text = horaaleatoria
                DtMartes.Text = horaaleatoria
                DtMiercoles.Text = horaaleatoria
                DtJueves.Text = horaaleatoria
                DtViernes.Text = horaaleatoria
                DtSabado.Text = horaaleatoria

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Choosing full makes Sunday the week's only full day through OrganizarTipoResp(7), in which
    ''' Monday is 1 and Sunday is 7. Choosing differential changes only this day's setting.
    ''' </summary>
    Private Sub CmbDomingo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbDomingo.SelectedIndexChanged

        If CmbDomingo.Text = tiposresp(0) Then
            OrganizarTipoResp(7)
        Else
            If CmbDomingo.Text = tiposresp(1) Then
                My.Settings.Domingo = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Monday follows the same rule with day number 1.
    ''' </summary>
    Private Sub CmbLunes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbLunes.SelectedIndexChanged
        If CmbLunes.Text = tiposresp(0) Then
            OrganizarTipoResp(1)
        Else
            If CmbLunes.Text = tiposresp(1) Then
                My.Settings.Lunes = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tuesday follows the same rule with day number 2.
    ''' </summary>
    Private Sub CmbMartes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbMartes.SelectedIndexChanged
        If CmbMartes.Text = tiposresp(0) Then
            OrganizarTipoResp(2)
        Else
            If CmbMartes.Text = tiposresp(1) Then
                My.Settings.Martes = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Wednesday follows the same rule with day number 3.
    ''' </summary>
    Private Sub CmbMiercoles_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbMiercoles.SelectedIndexChanged
        If CmbMiercoles.Text = tiposresp(0) Then
            OrganizarTipoResp(3)
        Else
            If CmbMiercoles.Text = tiposresp(1) Then
                My.Settings.Miercoles = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Thursday follows the same rule with day number 4.
    ''' </summary>
    Private Sub CmbJueves_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbJueves.SelectedIndexChanged
        If CmbJueves.Text = tiposresp(0) Then
            OrganizarTipoResp(4)
        Else
            If CmbJueves.Text = tiposresp(1) Then
                My.Settings.Jueves = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Friday follows the same rule with day number 5.
    ''' </summary>
    Private Sub CmbViernes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbViernes.SelectedIndexChanged
        If CmbViernes.Text = tiposresp(0) Then
            OrganizarTipoResp(5)
        Else
            If CmbViernes.Text = tiposresp(1) Then
                My.Settings.Viernes = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saturday follows the same rule with day number 6.
    ''' </summary>
    Private Sub CmbSabado_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbSabado.SelectedIndexChanged
        If CmbSabado.Text = tiposresp(0) Then
            OrganizarTipoResp(6)
        Else
            If CmbSabado.Text = tiposresp(1) Then
                My.Settings.Sabado = "D"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps at most one full-backup day per week. It sets all seven days to "D", marks only the
    ''' given day "F", and then mirrors the settings onto the combos. A number outside 1 to 7 leaves
    ''' every day differential.
    ''' </summary>
    Private Sub OrganizarTipoResp(ByVal dia As Integer)
        My.Settings.Lunes = "D"
        My.Settings.Martes = "D"
        My.Settings.Miercoles = "D"
        My.Settings.Jueves = "D"
        My.Settings.Viernes = "D"
        My.Settings.Sabado = "D"
        My.Settings.Domingo = "D"

        ' The numbering is 1 = Monday through 7 = Sunday, the same numbers the combo handlers pass
        ' in.
        Select Case dia
            Case 1 : My.Settings.Lunes = "F"
            Case 2 : My.Settings.Martes = "F"
            Case 3 : My.Settings.Miercoles = "F"
            Case 4 : My.Settings.Jueves = "F"
            Case 5 : My.Settings.Viernes = "F"
            Case 6 : My.Settings.Sabado = "F"
            Case 7 : My.Settings.Domingo = "F"
        End Select

        ' Changing a combo's Text here can fire its SelectedIndexChanged. For the differential
        ' days that handler only writes "D" again. The chosen day's combo already shows the full
        ' label when the user picked it there.
        If My.Settings.Lunes = "F" Then
            CmbLunes.Text = tiposresp(0)
        Else
            If My.Settings.Lunes = "D" Then
                CmbLunes.Text = tiposresp(1)
            Else
                CmbLunes.Text = ""
            End If
        End If

        If My.Settings.Martes = "F" Then
            CmbMartes.Text = tiposresp(0)
        Else
            If My.Settings.Martes = "D" Then
                CmbMartes.Text = tiposresp(1)
            Else
                CmbMartes.Text = ""
            End If
        End If

        If My.Settings.Miercoles = "F" Then
            CmbMiercoles.Text = tiposresp(0)
        Else
            If My.Settings.Miercoles = "D" Then
                CmbMiercoles.Text = tiposresp(1)
            Else
                CmbMiercoles.Text = ""
            End If
        End If

        If My.Settings.Jueves = "F" Then
            CmbJueves.Text = tiposresp(0)
        Else
            If My.Settings.Jueves = "D" Then
                CmbJueves.Text = tiposresp(1)
            Else
                CmbJueves.Text = ""
            End If
        End If

        If My.Settings.Viernes = "F" Then
            CmbViernes.Text = tiposresp(0)
        Else
            If My.Settings.Viernes = "D" Then
                CmbViernes.Text = tiposresp(1)
            Else
                CmbViernes.Text = ""
            End If
        End If

        If My.Settings.Sabado = "F" Then
            CmbSabado.Text = tiposresp(0)
        Else
            If My.Settings.Sabado = "D" Then
                CmbSabado.Text = tiposresp(1)
            Else
                CmbSabado.Text = ""
            End If
        End If

        If My.Settings.Domingo = "F" Then
            CmbDomingo.Text = tiposresp(0)
        Else
            If My.Settings.Domingo = "D" Then
                CmbDomingo.Text = tiposresp(1)
            Else
                CmbDomingo.Text = ""
            End If
        End If

    End Sub
#End Region
#Region "Horas"
    ''' <summary>
    ''' Each picker stores its time as 24-hour "HH:mm", so 2:05 PM becomes "14:05". There is no Save
    ''' here, so the value is persisted only at application exit or by a later Save.
    ''' </summary>
    Private Sub DtDomingo_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtDomingo.ValueChanged
        My.Settings.HDomingo = DtDomingo.Value.ToString("HH:mm")
    End Sub
    Private Sub DtLunes_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtLunes.ValueChanged
        My.Settings.HLunes = DtLunes.Value.ToString("HH:mm")
    End Sub
    Private Sub DtMartes_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtMartes.ValueChanged
        My.Settings.HMartes = DtMartes.Value.ToString("HH:mm")
    End Sub
    Private Sub DtMiercoles_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtMiercoles.ValueChanged
        My.Settings.HMiercoles = DtMiercoles.Value.ToString("HH:mm")
    End Sub
    Private Sub DtJueves_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtJueves.ValueChanged
        My.Settings.HJueves = DtJueves.Value.ToString("HH:mm")
    End Sub
    Private Sub DtViernes_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtViernes.ValueChanged
        My.Settings.HViernes = DtViernes.Value.ToString("HH:mm")
    End Sub
    Private Sub DtSabado_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtSabado.ValueChanged
        My.Settings.HSabado = DtSabado.Value.ToString("HH:mm")
    End Sub


#End Region

    ''' <summary>
    ''' Unlike the time and text handlers, the e-mail and delete checkboxes save immediately,
    ''' including when Load sets Checked.
    ''' </summary>
    Private Sub ChkCorreoError_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkCorreoError.CheckedChanged
        If ChkCorreoError.Checked Then
            My.MySettings.Default.CorreoError = "1"
        Else
            My.MySettings.Default.CorreoError = "0"
        End If
        My.MySettings.Default.Save()
    End Sub
    Private Sub ChkCorreoCompletar_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkCorreoCompletar.CheckedChanged
        If ChkCorreoCompletar.Checked Then
            My.MySettings.Default.CorreoCompleto = "1"
        Else
            My.MySettings.Default.CorreoCompleto = "0"
        End If
        My.MySettings.Default.Save()
    End Sub


    ''' <summary>
    ''' The folder is changed only when the dialog returns OK. The new path goes into settings
    ''' without a Save, so it persists at exit.
    ''' </summary>
    Private Sub BtnRutaRespaldo_Click(sender As System.Object, e As System.EventArgs) Handles BtnRutaRespaldo.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TxtRutaRespaldo.Text = FolderBrowserDialog1.SelectedPath
            My.MySettings.Default.RutaRespaldo = TxtRutaRespaldo.Text
        End If
    End Sub


#Region "Manejo del respaldo"

    ''' <summary>
    ''' Its signature matches FormPrincipal.Respaldar, so BeginInvoke can run the backup on a
    ''' thread-pool thread while this form stays responsive.
    ''' </summary>
    Private Delegate Sub RespaldarDelegada(RespaldarAhora As Boolean)
    Private Sub BtnRespaldar_Click(sender As System.Object, e As System.EventArgs) Handles BtnRespaldar.Click
        Try

            ' Subiendo is the in-progress flag shared with the main form. It is raised before the
            ' backup starts so that a second click during a run only shows the waiting message.
            If FormPrincipal.RespaldoIns.Subiendo = True Then
                FormPrincipal.TxtMensaje.Text = rm.GetString("mensaje1") 'en proceso de otro respaldo, espera a que termine.
            Else
                FormPrincipal.RespaldoIns.Subiendo = True
                Dim respaldando As New RespaldarDelegada(AddressOf FormPrincipal.Respaldar)
                respaldando.BeginInvoke(True, Nothing, Nothing)
            End If

        Catch ex As Exception
            ' If starting the backup throws, the flag is lowered so a later click can try again.
            FormPrincipal.RespaldoIns.Subiendo = False
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' The delete option follows the same "1"/"0" and immediate-Save pattern as the e-mail
    ''' checkboxes.
    ''' </summary>
    Private Sub ChkBorrar_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBorrar.CheckedChanged
        If ChkBorrar.Checked Then
            My.MySettings.Default.Borrar = "1"
        Else
            My.MySettings.Default.Borrar = "0"
        End If
        My.MySettings.Default.Save()
    End Sub

#Region "Cambiar idioma"
    ''' <summary>
    ''' Switches the UI culture at run time. It applies the form's own resources for the new
    ''' culture, removes and disposes the child controls, and rebuilds them through RecargarTodo. A
    ''' culture name the platform does not know makes the CultureInfo constructor throw.
    ''' </summary>
    Public Sub ChangeLocaleCultureRunTime(ByVal CultureString As String)

        Dim culture As Globalization.CultureInfo

        ' Set culture info on current thread.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CultureString)

        ' Update the culture variable.  This is used to pass to the resource manager
        culture = New System.Globalization.CultureInfo(CultureString)

        '' Setup a ResourceManager to retrieve the metadata from resources file.
        Dim oResourceManager As New ComponentModel.ComponentResourceManager(Me.GetType())

        '' Walk through all the controls in the application.
        '' if a control has a resource entry in the currently loaded .resx resource file
        '' then update it.
        oResourceManager.ApplyResources(Me, "$this", culture)
        ' The controls are copied to a list first because removing items from Me.Controls while
        ' enumerating it directly would break the enumeration.
        For Each ctl As Control In Me.Controls.Cast(Of Control).ToList()
            ' Panel1, TsStatus and unnamed controls are kept as they are. Every other top-level
            ' control is removed and disposed, so it can be recreated.
            If ctl.Name = "Panel1" Or ctl.Name = "" Or ctl.Name = "TsStatus" Then
                Continue For
            Else
                Me.Controls.Remove(ctl)
                oResourceManager.ApplyResources(ctl, ctl.Name, culture)
                ctl.Dispose()

            End If
        Next


        ' The text manager is rebuilt before RecargarTodo, which reads every label and type name
        ' through it.
        ensamblado = Assembly.GetExecutingAssembly
        rm = New ResourceManager("GarroVan.textos", ensamblado)
        RecargarTodo()
    End Sub

    ''' <summary>
    ''' Recreates the designer controls and repeats Load's steps on them. Because the controls are
    ''' WithEvents fields, the Handles clauses attach to the new instances. Unlike Load, an empty
    ''' backup folder gets no fallback here.
    ''' </summary>
    Private Sub RecargarTodo()

        InitializeComponent()

        ' The type labels are refreshed before CargarCmbTipos, so the new combos and later
        ' comparisons use the new culture's text.
        tiposresp(0) = rm.GetString("tipoCompleto")
        tiposresp(1) = rm.GetString("tipoDiferencial")

        CargarCmbTipos()

        TxtRutaRespaldo.Text = My.MySettings.Default.RutaRespaldo
        If My.MySettings.Default.RutaRespaldo <> "" Then
            OpenFileDialog1.InitialDirectory = My.MySettings.Default.RutaRespaldo
        End If

        If My.MySettings.Default.CorreoCompleto = "1" Then
            ChkCorreoCompletar.Checked = True
        Else
            ChkCorreoCompletar.Checked = False
        End If

        If My.MySettings.Default.CorreoError = "1" Then
            ChkCorreoError.Checked = True
        Else
            ChkCorreoError.Checked = False
        End If
        If My.MySettings.Default.Borrar = "1" Then
            ChkBorrar.Checked = True
        Else
            ChkBorrar.Checked = False
        End If

        ' My.MySettings.Default is the same settings object as My.Settings, so this reads the same
        ' Correo value Load uses.
        TxtCorreo.Text = My.MySettings.Default.Correo

        ' The new controls also take the account, the speed, the contract list and the texts.
        TxtUsuarioBrabeTia.Text = My.MySettings.Default.UsuarioQS
        TxtPasswordUsuarioBrabeTia.Text = My.MySettings.Default.PassQS
        TxtKbps.Text = My.MySettings.Default.Kpbs
        ObtenerContratos()
        If My.MySettings.Default.Kpbsmax <> "" Then
            TrackBar1.Maximum = My.MySettings.Default.Kpbsmax
        End If
        ' This is the same clamp as in Load, so a stored speed above a newly measured maximum
        ' shows at the slider's end.
        TrackBar1.Value = Math.Max(TrackBar1.Minimum, Math.Min(CInt(Val(TxtKbps.Text)), TrackBar1.Maximum))

        LblDomingo.Text = rm.GetString("Domingo")
        LblLunes.Text = rm.GetString("Lunes")
        LlMartes.Text = rm.GetString("Martes")
        LblMiercoles.Text = rm.GetString("Miercoles")
        LblJueves.Text = rm.GetString("Jueves")
        LblViernes.Text = rm.GetString("Viernes")
        LblSabado.Text = rm.GetString("Sabado")
        GroupBox1.Text = rm.GetString("ServicioOnline")
        GroupBox2.Text = rm.GetString("Correo")
        LblCorreo.Text = rm.GetString("Correo")
        ChkCorreoError.Text = rm.GetString("Enviarmaile")
        ChkCorreoCompletar.Text = rm.GetString("Enviarmailc")
        LblRutaRespaldo.Text = rm.GetString("RespaldoCarpeta")
        Label3.Text = rm.GetString("LimiteT")
        Button1.Text = rm.GetString("Velocidad")
        BtnRespaldar.Text = rm.GetString("Respaldar")
        ChkBorrar.Text = rm.GetString("Borrarsemana")
        Label2.Text = rm.GetString("Usuario")
        Label1.Text = rm.GetString("Contrasena")
        Label4.Text = rm.GetString("Contrato")

    End Sub
 
#End Region

    ''' <summary>
    ''' Every edit, including ones from the slider and the speed test, updates Kpbs in memory. It is
    ''' persisted at exit.
    ''' </summary>
    Private Sub TxtKbps_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtKbps.TextChanged
        My.MySettings.Default.Kpbs = TxtKbps.Text
    End Sub

    ''' <summary>
    ''' Measures the transfer speed with a new Respaldo instance. On success, the message text is
    ''' the speed and it becomes the box value, the stored maximum, and the slider's Maximum and
    ''' Value. Maximum is set first because a Value above the current Maximum would throw. On
    ''' failure, the message is shown on the main form.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim Respaldo2 As New Respaldo
        Dim ResultFinal As Respuesta
        ResultFinal = Respaldo2.CalcularTransferencia
        If ResultFinal.Err = False Then
            TxtKbps.Text = ResultFinal.mensaje
            My.MySettings.Default.Kpbsmax = ResultFinal.mensaje
            TrackBar1.Maximum = CInt(ResultFinal.mensaje)
            TrackBar1.Value = CInt(ResultFinal.mensaje)
        Else
            FormPrincipal.TxtMensaje.Text = ResultFinal.mensaje
        End If
    End Sub

    ''' <summary>
    ''' Leaving either account box tries the e-mail lookup, which does nothing until both boxes have
    ''' text.
    ''' </summary>
    Private Sub TxtPasswordUsuarioBrabeTia_LostFocus(sender As Object, e As EventArgs) Handles TxtPasswordUsuarioBrabeTia.LostFocus
        ObtenerCorreo()
    End Sub

    ''' <summary>
    ''' Each keystroke is copied to settings, so the stored password always matches the box.
    ''' </summary>
    Private Sub TxtPasswordUsuarioBrabeTia_TextChanged(sender As Object, e As EventArgs) Handles TxtPasswordUsuarioBrabeTia.TextChanged
        My.MySettings.Default.PassQS = TxtPasswordUsuarioBrabeTia.Text
    End Sub

    ''' <summary>
    ''' Leaving the user box triggers the same lookup as leaving the password box.
    ''' </summary>
    Private Sub TxtUsuarioBrabeTia_LostFocus(sender As Object, e As EventArgs) Handles TxtUsuarioBrabeTia.LostFocus
        ObtenerCorreo()
    End Sub

    ''' <summary>
    ''' Each keystroke in the user box updates the stored user in the same way.
    ''' </summary>
    Private Sub TxtUsuarioBrabeTia_TextChanged(sender As Object, e As EventArgs) Handles TxtUsuarioBrabeTia.TextChanged
        My.MySettings.Default.UsuarioQS = TxtUsuarioBrabeTia.Text
    End Sub

    ''' <summary>
    ''' Looks up the account's e-mail through the main form's backup object, using the typed user
    ''' and password. The first row of the "Datos" table gives the "email" column, which fills the
    ''' box and settings, and then contracts are reloaded. An empty table shows a wrong-credentials
    ''' message, while a missing table or any exception is silently ignored.
    ''' </summary>
    Private Sub ObtenerCorreo()
        If TxtUsuarioBrabeTia.Text <> "" And TxtPasswordUsuarioBrabeTia.Text <> "" Then
            Dim ds As New DataSet
            Try
                ds = FormPrincipal.RespaldoIns.ObtenerCorreo(TxtUsuarioBrabeTia.Text, TxtPasswordUsuarioBrabeTia.Text)
                If ds.Tables("Datos") IsNot Nothing Then
                    If ds.Tables("Datos").Rows.Count > 0 Then
                        TxtCorreo.Text = ds.Tables("Datos").Rows(0)("email").ToString
                        My.MySettings.Default.Correo = ds.Tables("Datos").Rows(0)("email").ToString
                        ObtenerContratos()
                    Else
                        FormPrincipal.MostrarMensaje("Usuario o contraseña incorrectos")
                    End If
                End If

            Catch ex As Exception

            End Try

        End If
    End Sub


#Region "Contratos"

    ''' <summary>
    ''' Loads the account's contracts into the Contratos combo. It needs both account boxes filled,
    ''' and the password is passed through Utilerias.Encriptar. A missing "Datos" table or any other
    ''' exception is swallowed, leaving the combo as it was.
    ''' </summary>
    Public Sub ObtenerContratos()

        If TxtUsuarioBrabeTia.Text <> "" And TxtPasswordUsuarioBrabeTia.Text <> "" Then
            Dim ds As New DataSet
            Try

                ds = FormPrincipal.RespaldoIns.ObtenerContratos(TxtUsuarioBrabeTia.Text, Utilerias.Encriptar(TxtPasswordUsuarioBrabeTia.Text))
                If ds IsNot Nothing Then
                    If ds.Tables("Datos").Rows.Count > 0 Then
                        If My.Settings.IDContrato = 0 Then
                            ' When no contract is stored yet, the row whose MacID matches this
                            ' machine's MAC address is adopted. If no row matches, FirstOrDefault
                            ' yields Nothing, ?( ) yields Nothing, and CInt(Nothing) gives 0, so
                            ' the id stays 0.
                            My.Settings.IDContrato = CInt(ds.Tables("Datos").Select("MacID = '" & Utilerias.getMacAddress() & "'").FirstOrDefault()?("IDPlanContratado"))
                        End If

                        Contratos.ValueMember = "IDPlanContratado"
                        Contratos.DisplayMember = "Descripcion"

                        Dim dr As DataRow
                        ' A placeholder row with id 0 is added so that an unassigned contract
                        ' (IDContrato = 0) still has a matching item when SelectedValue is set.
                        dr = ds.Tables("Datos").NewRow
                        dr("IDPlanContratado") = 0
                        dr("Descripcion") = "Seleccionar"
                        ds.Tables("Datos").Rows.Add(dr)


                        Contratos.DataSource = ds.Tables("Datos")
                        Contratos.SelectedValue = My.Settings.IDContrato
                        ' Clearing carga enables the commit handler. It stays False afterwards,
                        ' including after a culture reload.
                        carga = False

                        If My.Settings.IDContrato = 0 Then
                            FormPrincipal.MostrarMensaje("Selecciona un contrato para este servidor")
                        End If
                    Else
                        FormPrincipal.MostrarMensaje("No cuentas con contratos disponibles, adquiere uno en brabetia.com")
                    End If

                End If

            Catch ex As Exception

            End Try

        End If
    End Sub


    ''' <summary>
    ''' Starts True so user commits are ignored until the first successful contract load.
    ''' </summary>
    Dim carga As Boolean = True
    ''' <summary>
    ''' Handles a user's contract pick. If a contract is already assigned and a different one is
    ''' chosen, the user is asked to confirm, and No restores the combo. Otherwise the new id is
    ''' stored before AsignarContrato is called, and a False result rolls it back. For example, with
    ''' 12 saved, picking 15 and answering Yes, a False result sets IDContrato to 12 again and
    ''' reselects it.
    ''' </summary>
    Private Sub Contratos_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Contratos.SelectionChangeCommitted
        If carga = False Then

            Dim continuar As Boolean = True
            If Not My.Settings.IDContrato = 0 And (sender.SelectedValue <> My.Settings.IDContrato And Not sender.SelectedValue Is Nothing) Then
                If MsgBox(rm.GetString("errContratoAsignado"), MsgBoxStyle.YesNo, rm.GetString("Atencion")) = MsgBoxResult.No Then
                    continuar = False
                End If
            End If

            If continuar And (sender.SelectedValue <> My.Settings.IDContrato And Not sender.SelectedValue Is Nothing) Then
                Dim ultimo As String
                ' The old id is kept as a String and converted back with CInt on rollback.
                ultimo = My.Settings.IDContrato
                My.Settings.IDContrato = sender.SelectedValue
                If FormPrincipal.RespaldoIns.AsignarContrato(My.Settings.UsuarioQS, Utilerias.Encriptar(My.Settings.PassQS)) = False Then
                    My.Settings.IDContrato = CInt(ultimo)
                    sender.SelectedValue = My.Settings.IDContrato
                    Exit Sub
                End If
            Else
                ' If the pick is the same contract, is Nothing, or was declined, the combo is
                ' reset to the stored id.
                sender.SelectedValue = My.Settings.IDContrato
            End If
          
        End If
    End Sub

#End Region


    ''' <summary>
    ''' The slider writes its integer into the speed box, and that box's TextChanged stores it as
    ''' Kpbs.
    ''' </summary>
    Private Sub TrackBar1_Scroll(sender As System.Object, e As System.EventArgs) Handles TrackBar1.Scroll
        TxtKbps.Text = TrackBar1.Value
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
