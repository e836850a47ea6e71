Imports System.Threading
Imports Microsoft.Win32
Imports System.Deployment.Application

Public Class FrmPrincipal

    ''' <summary>
    ''' Red, green and blue parts of the hover background that MouseHover builds with
    ''' Color.FromArgb. The darker shade for the selected button is set separately in
    ''' BotonSeleccionado.
    ''' </summary>
    Private Rojo As Integer = 88
    Private Verde As Integer = 103
    Private Azul As Integer = 124
    ''' <summary>
    ''' Executable name without its extension, set in New. ValidarAplicacion uses it to find other
    ''' running copies.
    ''' </summary>
    Private nomProg As String
    Private version As String = "1.2"
    ''' <summary>
    ''' Name of the button last picked through BotonSeleccionado. MouseHover leaves that button's
    ''' colour alone, so hovering over it and leaving does not erase its selected shade.
    ''' </summary>
    Private seleccionado As String
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on Restaurar follows the field. When RecargarTodo
    ''' assigns a new NotifyIcon, the DoubleClick handler moves to the new instance.
    ''' </summary>
    Private WithEvents notifyIconBRABETIA As NotifyIcon
    Private ensamblado As Reflection.Assembly
    ''' <summary>
    ''' Localized text source, built in ChangeLocaleCultureRunTime. Every rm.GetString call depends
    ''' on that method having run first, which is why New switches language before it builds the
    ''' tray menu.
    ''' </summary>
    Private rm As Resources.ResourceManager
    ''' <summary>
    ''' Shared backup object whose Subiendo flag is the busy guard between the timers, the tray menu
    ''' and the background backup and upload work. It is created in Principal_Load, not in New.
    ''' </summary>
    Public RespaldoIns As Respaldo
    ''' <summary>
    ''' Key handed to Utilerias.EncriptarBak by both backup routines. RespaldarF first passes it
    ''' through Utilerias.Desencriptar.
    ''' </summary>
    Public Const ClaveEncripta As String = "ENCRYPTION_KEY_PLACEHOLDER"
    ''' <summary>
    ''' Delegate signatures used with BeginInvoke to run Respaldar and pendientes on thread-pool
    ''' threads, and with Invoke to bring MostrarMensaje back to the UI thread.
    ''' </summary>
    Private Delegate Sub RespaldarDelegada(ByVal RespaldarAhora As Boolean)
    Private Delegate Sub PendientesDelegada()
    Private Delegate Sub MostrarMensajeDelegada(ByVal Mensaje As String)
    ''' <summary>
    ''' Icon file beside the executable. Constructing an Icon from this path throws if the file
    ''' cannot be opened, so New and RecargarTodo both need it present.
    ''' </summary>
    Private ReadOnly RutaIcono As String =
        My.Application.Info.DirectoryPath & "\cilindro.ico"

    Sub New()
        ' Both handlers are attached before InitializeComponent so that exceptions raised while
        ' the form is built are already reported. ThreadException covers the UI thread and
        ' UnhandledException covers the rest of the domain.
        AddHandler Application.ThreadException, AddressOf OnThreadException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEventRaised
        InitializeComponent()
        ' For example, an executable at C:\App\Prog.exe yields "Prog". Process lookups by name
        ' expect no extension.
        nomProg = System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        ' Ends the process here, before any tray icon or settings work, when a copy started from
        ' the same path is already running.
        ValidarAplicacion()
        Utilerias.agregarregistro(False, nomProg)
        ' This icon is disposed and replaced inside RecargarTodo when the language is applied
        ' below. The menu built after that attaches to the replacement icon.
        notifyIconBRABETIA = New NotifyIcon
        notifyIconBRABETIA.Text = "GarroVan"
        notifyIconBRABETIA.Icon = New Icon(RutaIcono)
        ' Settings changed at run time, such as the last backup date and the language, are written
        ' when the application exits.
        My.Application.SaveMySettingsOnExit = True
        ' "es" selects Spanish at combo index 0. Every other value, including an empty one, falls
        ' to English at index 1. Each branch also creates rm, which the menu texts below require.
        If My.Settings.Idioma = "es" Then
            ChangeLocaleCultureRunTime("es")
            ComboLng.SelectedIndex = 0
        ElseIf My.Settings.Idioma = "en" Then
            ChangeLocaleCultureRunTime("en")
            ComboLng.SelectedIndex = 1
        Else
            ChangeLocaleCultureRunTime("en")
            ComboLng.SelectedIndex = 1
        End If
        ' Creamos menu contexto
        Dim menu As New ContextMenu
        ' The three tray entries restore the window, start a backup now and quit. Their captions
        ' come from the current UI culture.
        menu.MenuItems.Add(rm.GetString("contextMenuRestaurar"), AddressOf Restaurar)
        menu.MenuItems.Add(rm.GetString("contextMenuRespaldar"), AddressOf Respalda)
        menu.MenuItems.Add(rm.GetString("contextMenuCerrar"), AddressOf Cerrar)
        notifyIconBRABETIA.ContextMenu = menu
        ' Hidden while the window is visible. FrmPrincipal_SizeChanged shows it once the form is
        ' minimized.
        notifyIconBRABETIA.Visible = False
    End Sub

    ''' <summary>
    ''' Registers a per-user URL scheme under HKCU\Software\Classes, so no administrator rights are
    ''' needed. The "URL Protocol" value marks the key as a scheme. The open command launches the
    ''' executable with the clicked link as its first argument, which Principal_Load parses. For a
    ''' path C:\x\app.exe, the command stored is "C:\x\app.exe" "%1". Registry failures, including a
    ''' missing Classes key, are written only to the console.
    ''' </summary>
    Public Sub RegisterURLProtocol(ByVal protocolName As String, ByVal applicationPath As String)
        Try
            Dim clave As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software", True).OpenSubKey("Classes", True).CreateSubKey(protocolName)
            clave.SetValue("URL Protocol", protocolName)
            clave.CreateSubKey("shell\open\command").SetValue("", """" & applicationPath & """ ""%1""")
        Catch ex As Exception
            Console.WriteLine("Exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tray handler for an immediate backup. It runs on the UI thread, so it can set TxtMensaje
    ''' directly and test and set Subiendo without racing the timers. The flag is raised before the
    ''' background call, so timer ticks skip while Respaldar runs. Respaldar clears the flag when it
    ''' finishes. The catch clears it only if the background call could not be started.
    ''' </summary>
    Public Sub Respalda(ByVal sender As System.Object, e As System.EventArgs)

        Try

            If RespaldoIns.Subiendo Then
                TxtMensaje.Text = rm.GetString("mensaje1")
                Exit Sub
            End If

            RespaldoIns.Subiendo = True
            Dim del As RespaldarDelegada = AddressOf Me.Respaldar
            del.BeginInvoke(True, Nothing, Nothing)

        Catch ex As Exception
            RespaldoIns.Subiendo = False
        End Try

    End Sub

    ''' <summary>
    ''' Main backup run, executed on a thread-pool thread. It reads today's scheduled time and
    ''' backup type, and checks the account and the user's plan limit. On the first qualifying run
    ''' of a day it backs up every listed database. Each one is compressed, encrypted, its
    ''' intermediate files are deleted and it is uploaded. Later runs on the same day only retry
    ''' pending uploads. All UI output goes through MostrarMensaje because this method runs off the
    ''' UI thread.
    ''' </summary>
    Public Sub Respaldar(ByVal RespaldarAhora As Boolean)

        Dim ManBD As New ListaBD
        Dim ds As DataSet
        Dim hora As String
        Dim horadefinida As String = ""
        ' Defaults to "F", the type whose completion is recorded in RespFull. If today's weekday
        ' setting supplies another value, that value replaces it.
        Dim tipoResp As String = "F"
        Dim resp As Respuesta = New Respuesta
        Dim limite As Double

        Try


            Select Case Date.Today.DayOfWeek
                Case DayOfWeek.Monday
                    horadefinida = My.Settings.HLunes
                    tipoResp = My.Settings.Lunes
                Case DayOfWeek.Tuesday
                    horadefinida = My.Settings.HMartes
                    tipoResp = My.Settings.Martes
                Case DayOfWeek.Wednesday
                    horadefinida = My.Settings.HMiercoles
                    tipoResp = My.Settings.Miercoles
                Case DayOfWeek.Thursday
                    horadefinida = My.Settings.HJueves
                    tipoResp = My.Settings.Jueves
                Case DayOfWeek.Friday
                    horadefinida = My.Settings.HViernes
                    tipoResp = My.Settings.Viernes
                Case DayOfWeek.Saturday
                    horadefinida = My.Settings.HSabado
                    tipoResp = My.Settings.Sabado
                Case DayOfWeek.Sunday
                    horadefinida = My.Settings.HDomingo
                    tipoResp = My.Settings.Domingo
            End Select

            ' Hours and minutes as zero-padded 24-hour text, so the string comparison below orders
            ' times correctly.
            hora = Date.Now.ToString("HH:mm")

            ' Nothing happens, not even a status message, until both the account name and the
            ' password are saved.
            If My.Settings.UsuarioQS.ToString() <> "" And My.Settings.PassQS.ToString() <> "" Then

                ' This is an ordinal text comparison. "14:05" >= "09:30" is true and "08:59" >=
                ' "09:30" is false. An empty scheduled time lets any hour pass. RespaldarAhora
                ' skips the schedule entirely.
                If hora >= horadefinida Or RespaldarAhora = True Then

                    ' An empty TamTotal leaves limite at 0, which is then passed to the plan
                    ' check. A failed check ends the run and releases the busy flag.
                    If My.Settings.TamTotal.ToString <> "" Then
                        limite = My.Settings.TamTotal
                    End If

                    Dim res As Respuesta = RespaldoIns.ValidarServicioUsuario(limite)

                    If res.Err Then
                        MostrarMensaje("Problema al validar el plan de usuario :" & res.mensaje)
                        RespaldoIns.Subiendo = False
                        Exit Sub
                    End If

                    Dim fec As Date
                    Dim hoy As Date = Date.Now

                    ' With no recorded date, yesterday is used so the first run always takes the
                    ' backup branch. A stored value that cannot be parsed throws, and the outer
                    ' catch handles it.
                    If My.Settings.FechaUltRespaldo = "" Then
                        fec = hoy.AddDays(-1)
                    Else
                        fec = Convert.ToDateTime(My.Settings.FechaUltRespaldo)
                    End If


                    ' Compares calendar days only. Once FechaUltRespaldo has been stamped today,
                    ' every later run the same day takes the pending-upload branch instead.
                    If hoy.ToShortDateString <> fec.ToShortDateString Then

                        ' Each row of table "BD" names one database in column "Nombrebd"; each
                        ' database is processed independently.
                        ds = ManBD.DevolverDS

                        For Each row As Object In ds.Tables("BD").Rows

                            ' While no full backup has ever been recorded, the type is forced to
                            ' "F". This makes the first backup a full one, whatever the weekday
                            ' setting says.
                            If My.Settings.RespFull = "" Then
                                tipoResp = "F"
                            End If
                            resp = Nothing

                            RespaldoIns.NomBD = row("Nombrebd")
                            RespaldoIns.TipoRespaldo = tipoResp
                            RespaldoIns.RutaArchivo = My.Settings.RutaRespaldo

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus2"))
                            Catch
                            End Try

                            ' If the shared instance reports a backup already in progress, the
                            ' whole run is abandoned and the busy flag released.
                            If RespaldoIns.Respaldando Then
                                RespaldoIns.Subiendo = False
                                Exit Sub
                            End If

                            ' On success, RespaldoIns.NombreRespaldo holds the path of the new
                            ' backup file. A failure skips only this database.
                            resp = RespaldoIns.Respaldar

                            If resp.Err Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus3"))
                                Catch
                                End Try
                                Continue For
                            End If

                            ' The day is stamped right after the first successful database backup,
                            ' before compression and upload. Later failures in those steps
                            ' therefore do not cause the same day to be repeated.
                            My.Settings.FechaUltRespaldo = hoy.Date
                            My.Settings.Save()

                            Dim tam As Double

                            ' Size in megabytes of the uncompressed backup, read now because the
                            ' file is deleted below. For example, 52,428,800 bytes gives 50.
                            tam = (New System.IO.FileInfo(RespaldoIns.NombreRespaldo).Length / 1024 / 1024)

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus7"))
                            Catch
                            End Try

                            ' A compression failure skips this database. The raw backup file stays
                            ' on disk because the deletions below are not reached.
                            If Not Utilerias.Comprimir(RespaldoIns.NombreRespaldo) Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus4"))
                                Catch
                                End Try
                                Continue For
                            End If

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus9"))
                            Catch
                            End Try

                            Dim NombreRespZIP As String
                            Dim NombrerespEncriptado As String

                            ' For C:\resp\db1.bak, the names are C:\resp\db1.zip and
                            ' C:\resp\db1.zip.des. The zip is expected at the ChangeExtension
                            ' name.
                            NombreRespZIP = System.IO.Path.ChangeExtension(RespaldoIns.NombreRespaldo, "zip")
                            NombrerespEncriptado = System.IO.Path.GetDirectoryName(RespaldoIns.NombreRespaldo) & "\" & IO.Path.GetFileNameWithoutExtension(RespaldoIns.NombreRespaldo) + ".zip.des"

                            'encriptar
                            Utilerias.EncriptarBak(ClaveEncripta, NombreRespZIP, NombrerespEncriptado, True)

                            'eliminar respaldo original
                            If System.IO.File.Exists(RespaldoIns.NombreRespaldo) Then
                                System.IO.File.Delete(RespaldoIns.NombreRespaldo)
                            End If

                            'eliminar zip 
                            If System.IO.File.Exists(NombreRespZIP) Then
                                System.IO.File.Delete(NombreRespZIP)
                            End If

                            resp.Err = False
                            resp.mensaje = ""

                            ' Kept raised through the upload so that no timer starts competing
                            ' work.
                            RespaldoIns.Subiendo = True

                            ' A full backup records its time in RespFull. Any other type first
                            ' uploads the pending queue. pendientes clears the flag when it
                            ' finishes, so the flag is raised again afterwards.
                            If tipoResp = "F" Then
                                My.Settings.RespFull = Date.Now.ToString
                            Else
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus10"))
                                    pendientes()
                                    ' pendientes ends by clearing the flag; this backup is still uploading.
                                    RespaldoIns.Subiendo = True
                                Catch ex As Exception
                                    RespaldoIns.Subiendo = False
                                End Try
                            End If

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus8"))
                            Catch
                            End Try

                            ' Recreates the shared instance if it has become Nothing, so the
                            ' upload below still has an object to run on.
                            If RespaldoIns Is Nothing Then
                                MostrarMensaje("Se perdio instancia de respaldo")
                                RespaldoIns = New Respaldo
                                RespaldoIns.Subiendo = True
                            End If

                            ' Uploads the encrypted file, passing the pre-compression size in
                            ' megabytes.
                            resp = RespaldoIns.SubirRespaldo(NombrerespEncriptado, tam, False)

                            ' On failure, the message is shown and also written to errores.txt in
                            ' the current working directory. Each failure overwrites that file.
                            If resp.Err Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus5") & resp.mensaje)
                                    System.IO.File.WriteAllText("errores.txt", resp.mensaje)
                                    Continue For
                                Catch

                                End Try
                            Else
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus6") & " " & resp.mensaje)
                                    ' SetBalloonTip shows nothing unless the tray icon is visible,
                                    ' that is, while the window is hidden.
                                    SetBalloonTip(SystemIcons.Information, "GarroVan", rm.GetString("mensajeBalloon2"), ToolTipIcon.Info, 4000)
                                Catch
                                End Try
                            End If
                        Next
                    Else
                        ' Same-day branch: only queued uploads are retried. The "already done"
                        ' message appears only when the user asked for a backup.
                        Try
                            pendientes()
                            If RespaldarAhora Then
                                MostrarMensaje(rm.GetString("mensajeStatus11"))
                            End If
                        Catch ex As Exception
                            RespaldoIns.Subiendo = False
                        End Try
                    End If
                Else
                    ' Before the scheduled time, only an idle status message is shown.
                    Try
                        MostrarMensaje(rm.GetString("mensajeStatus1"))
                    Catch
                    End Try
                End If
            End If

        Catch ex As Exception
            RespaldoIns.Subiendo = False
            My.Settings.FechaUltRespaldo = Date.Now
            My.Settings.Save()
            Try
                MostrarMensaje(rm.GetString("mensajeStatus5") & ex.Message)
            Catch
            End Try
        End Try

        ' Reached by every path except the early Exit Sub ones, which release the flag themselves.
        RespaldoIns.Subiendo = False

    End Sub

    ''' <summary>
    ''' Follows the same steps as Respaldar, with these differences. The size comes from
    ''' FuncionesBd.ObtenerTamañoBD rather than the backup file's length. The encrypted file name
    ''' carries the number i. The key is passed through Utilerias.Desencriptar. No return value is
    ''' assigned, so callers receive Nothing.
    ''' </summary>
    Public Function RespaldarF(ByVal RespaldarAhora As Boolean, ByVal i As Integer)

        Dim ManBD As New ListaBD
        Dim ds As DataSet
        Dim hora As String
        Dim horadefinida As String = ""
        Dim tipoResp As String = "F"
        Dim resp As Respuesta = New Respuesta
        Dim limite As Double

        Try


            Select Case Date.Today.DayOfWeek
                Case DayOfWeek.Monday
                    horadefinida = My.Settings.HLunes
                    tipoResp = My.Settings.Lunes
                Case DayOfWeek.Tuesday
                    horadefinida = My.Settings.HMartes
                    tipoResp = My.Settings.Martes
                Case DayOfWeek.Wednesday
                    horadefinida = My.Settings.HMiercoles
                    tipoResp = My.Settings.Miercoles
                Case DayOfWeek.Thursday
                    horadefinida = My.Settings.HJueves
                    tipoResp = My.Settings.Jueves
                Case DayOfWeek.Friday
                    horadefinida = My.Settings.HViernes
                    tipoResp = My.Settings.Viernes
                Case DayOfWeek.Saturday
                    horadefinida = My.Settings.HSabado
                    tipoResp = My.Settings.Sabado
                Case DayOfWeek.Sunday
                    horadefinida = My.Settings.HDomingo
                    tipoResp = My.Settings.Domingo
            End Select

            hora = Date.Now.ToString("HH:mm")

            ' Without a saved account and password, the function ends without any message.
            If My.Settings.UsuarioQS.ToString() <> "" And My.Settings.PassQS.ToString() <> "" Then

                ' Same zero-padded "HH:mm" text comparison as in Respaldar, with RespaldarAhora
                ' overriding the schedule.
                If hora >= horadefinida Or RespaldarAhora = True Then

                    If My.Settings.TamTotal.ToString <> "" Then
                        limite = My.Settings.TamTotal
                    End If


                    ' An empty TamTotal leaves limite at 0. A failed plan check shows the message,
                    ' releases the flag and exits.
                    Dim res As Respuesta = RespaldoIns.ValidarServicioUsuario(limite)

                    If res.Err Then
                        MostrarMensaje("Se supero el maximo de mb bases de datos :" & res.mensaje)
                        RespaldoIns.Subiendo = False
                        Exit Function
                    End If

                    Dim fec As Date
                    Dim hoy As Date = Date.Now

                    If My.Settings.FechaUltRespaldo = "" Then
                        fec = hoy.AddDays(-1)
                    Else
                        fec = Convert.ToDateTime(My.Settings.FechaUltRespaldo)
                    End If


                    ' A recorded date from today means only pending uploads are retried, as in
                    ' Respaldar.
                    If hoy.ToShortDateString <> fec.ToShortDateString Then

                        ds = ManBD.DevolverDS

                        For Each row As Object In ds.Tables("BD").Rows

                            ' Forces a full backup ("F") while RespFull is empty.
                            If My.Settings.RespFull = "" Then
                                tipoResp = "F"
                            End If
                            resp = Nothing

                            RespaldoIns.NomBD = row("Nombrebd")
                            RespaldoIns.TipoRespaldo = tipoResp
                            RespaldoIns.RutaArchivo = My.Settings.RutaRespaldo

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus2"))
                            Catch
                            End Try

                            ' An in-progress backup on the shared instance stops the whole run.
                            If RespaldoIns.Respaldando Then
                                RespaldoIns.Subiendo = False
                                Exit Function
                            End If

                            resp = RespaldoIns.Respaldar

                            If resp.Err Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus3"))
                                Catch
                                End Try
                                Continue For
                            End If

                            ' The day is stamped before compression and upload, so later failures
                            ' in those steps do not repeat the day.
                            My.Settings.FechaUltRespaldo = hoy.Date
                            My.Settings.Save()

                            Dim tam As Double
                            Dim db As New FuncionesBd
                            ' Size reported by the database itself for this database name, used as
                            ' the upload size instead of the file length.
                            tam = db.ObtenerTamañoBD(row("Nombrebd"))

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus7"))
                            Catch
                            End Try

                            ' On a compression failure, the raw backup stays and only this
                            ' database is skipped.
                            If Not Utilerias.Comprimir(RespaldoIns.NombreRespaldo) Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus4"))
                                Catch
                                End Try
                                Continue For
                            End If

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus9"))
                            Catch
                            End Try

                            Dim NombreRespZIP As String
                            Dim NombrerespEncriptado As String

                            NombreRespZIP = System.IO.Path.ChangeExtension(RespaldoIns.NombreRespaldo, "zip")
                            ' With i = 3 and C:\resp\db1.bak, the result is C:\resp\db13.zip.des.
                            ' Different values of i keep their outputs apart.
                            NombrerespEncriptado = System.IO.Path.GetDirectoryName(RespaldoIns.NombreRespaldo) & "\" & IO.Path.GetFileNameWithoutExtension(RespaldoIns.NombreRespaldo) & i & ".zip.des"

                            'encriptar
                            Utilerias.EncriptarBak(Utilerias.Desencriptar(ClaveEncripta), NombreRespZIP, NombrerespEncriptado, True)

                            'eliminar respaldo original
                            If System.IO.File.Exists(RespaldoIns.NombreRespaldo) Then
                                ' Removes the raw backup and the zip, leaving only the encrypted
                                ' file.
                                System.IO.File.Delete(RespaldoIns.NombreRespaldo)
                            End If

                            'eliminar zip 
                            If System.IO.File.Exists(NombreRespZIP) Then
                                System.IO.File.Delete(NombreRespZIP)
                            End If

                            resp.Err = False
                            resp.mensaje = ""

                            RespaldoIns.Subiendo = True

                            ' A full backup records RespFull. Other types upload the pending queue
                            ' first and then raise the flag again, because pendientes clears it.
                            If tipoResp = "F" Then
                                My.Settings.RespFull = Date.Now.ToString
                            Else
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus10"))
                                    pendientes()
                                    ' pendientes ends by clearing the flag; this backup is still uploading.
                                    RespaldoIns.Subiendo = True
                                Catch ex As Exception
                                    RespaldoIns.Subiendo = False
                                End Try
                            End If

                            Try
                                MostrarMensaje(rm.GetString("mensajeStatus8"))
                            Catch
                            End Try

                            If RespaldoIns Is Nothing Then
                                MostrarMensaje("Se perdio instancia de respaldo")
                                RespaldoIns = New Respaldo
                                RespaldoIns.Subiendo = True
                            End If

                            ' Uploads with the database-reported size. A failure is logged to
                            ' errores.txt in the working directory and the loop moves on.
                            resp = RespaldoIns.SubirRespaldo(NombrerespEncriptado, tam, False)

                            If resp.Err Then
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus5") & resp.mensaje)
                                    System.IO.File.WriteAllText("errores.txt", resp.mensaje)
                                    Continue For
                                Catch

                                End Try
                            Else
                                Try
                                    MostrarMensaje(rm.GetString("mensajeStatus6") & " " & resp.mensaje)
                                    SetBalloonTip(SystemIcons.Information, "GarroVan", rm.GetString("mensajeBalloon2"), ToolTipIcon.Info, 4000)
                                Catch
                                End Try
                            End If
                        Next
                    Else
                        Try
                            pendientes()
                            If RespaldarAhora Then
                                MostrarMensaje(rm.GetString("mensajeStatus11"))
                            End If
                        Catch ex As Exception
                            RespaldoIns.Subiendo = False
                        End Try
                    End If
                Else
                    Try
                        MostrarMensaje(rm.GetString("mensajeStatus1"))
                    Catch
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Errors stamp the current time as the last backup date, so today's scheduled run is
            ' not retried.
            RespaldoIns.Subiendo = False
            My.Settings.FechaUltRespaldo = Date.Now
            My.Settings.Save()
            Try
                MostrarMensaje(rm.GetString("mensajeStatus5") & ex.Message)
            Catch
            End Try
        End Try

        RespaldoIns.Subiendo = False

    End Function

    ''' <summary>
    ''' Serves both the tray double-click and the tray menu entry. Show alone would leave a
    ''' minimized window minimized, so the state is reset to Normal before the form is brought
    ''' forward.
    ''' </summary>
    Private Sub Restaurar(ByVal sender As System.Object, ByVal e As EventArgs) Handles notifyIconBRABETIA.DoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.BringToFront()
        Me.Activate()
        notifyIconBRABETIA.Visible = False
    End Sub

    ''' <summary>
    ''' End stops the process without the normal form shutdown, so FormClosing never gets to cancel
    ''' it. The tray icon is hidden first so it does not linger after the process is gone.
    ''' </summary>
    Private Sub Cerrar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim resultado As MsgBoxResult = MsgBox(rm.GetString("mensaje2"), MsgBoxStyle.OkCancel, "GarroVan")
        If resultado = vbOK Then
            notifyIconBRABETIA.Visible = False
            End
        End If
    End Sub

#Region "Funciones Personalizadas"

    ''' <summary>
    ''' Panels always take the hover colour or revert to transparent. Any other sender is cast to
    ''' Button; a sender of another type throws and is swallowed. The remembered selected button
    ''' keeps its colour.
    ''' </summary>
    Private Sub MouseHover(ByVal sender As Object, ByVal Over As Boolean)
        Try
            Dim colorFondo As Color
            If Over = True Then
                colorFondo = Color.FromArgb(Rojo, Verde, Azul)
            Else
                colorFondo = Color.Transparent
            End If
            If TypeOf sender Is Panel Then
                Dim pan As Panel = DirectCast(sender, Panel)
                pan.BackColor = colorFondo
            Else
                Dim btn As Button = DirectCast(sender, Button)
                If seleccionado = btn.Name Then
                Else
                    btn.BackColor = colorFondo
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears all three navigation buttons, then marks the clicked one with the fixed grey (127,
    ''' 132, 135) and records its name for MouseHover.
    ''' </summary>
    Private Sub BotonSeleccionado(ByVal sender As Object)
        Try
            btnConexion.BackColor = Color.Transparent
            btnConfigRespaldos.BackColor = Color.Transparent
            btnListarRespaldos.BackColor = Color.Transparent
            Dim colorFondo As Color
            colorFondo = Color.FromArgb(127, 132, 135)
            If TypeOf sender Is Button Then
                Dim btn As Button = DirectCast(sender, Button)
                btn.BackColor = colorFondo
                seleccionado = btn.Name
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Panel1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        MouseHover(sender, True)
    End Sub

    ''' <summary>
    ''' Startup work. It applies account details passed through a custom URL link. On the
    ''' deployment's first run it registers the URL scheme and stops there. Otherwise it creates the
    ''' shared backup object, runs one-time configuration, shows the connection page and starts a
    ''' pending-upload pass at once.
    ''' </summary>
    Private Sub Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Check how many arguments were passed in
        Dim args() As String = My.Application.CommandLineArgs.ToArray

        If args.Length > 0 Then

            Dim parametros() As String
            ' Strips the scheme prefix and any trailing slashes, then splits at "--" into at most
            ' two parts. For example, "<scheme>://user--XYZ/" gives "user" and "XYZ". The second
            ' part is kept only after Utilerias.Desencriptar.
            parametros = args(0).Replace("brabetia://", "").TrimEnd("/").Split("--", 2, StringSplitOptions.RemoveEmptyEntries)

            ' A link that names another account than the saved one replaces it only when the user agrees.
            If parametros.Length = 2 AndAlso (My.Settings.UsuarioQS = "" OrElse My.Settings.UsuarioQS = parametros(0) OrElse
                    MsgBox(String.Format(rm.GetString("mensajeCuenta"), parametros(0)), MsgBoxStyle.YesNo, "GarroVan") = MsgBoxResult.Yes) Then

                ' Saving the account here lets the backup routines pass their account check on the
                ' next run.
                My.Settings.UsuarioQS = parametros(0)
                My.Settings.PassQS = Utilerias.Desencriptar(parametros(1))

            End If

        End If

        ' CurrentDeployment throws when the application was not installed as a network deployment.
        ' The empty catch lets such a start continue as normal.
        Try

            ' First run after install: the URL scheme is pointed at this assembly's path. Every
            ' process with that name is then ended, which can include this one, and the rest of
            ' Load is skipped.
            If Deployment.Application.ApplicationDeployment.CurrentDeployment.IsFirstRun Then

                Dim path As String = Reflection.Assembly.GetExecutingAssembly.Location
                RegisterURLProtocol("brabetia", path)
                MessageBox.Show("Instalación completa")

                Dim objsProcess() As Process
                Dim strName As String = "GarroVan"
                objsProcess = System.Diagnostics.Process.GetProcessesByName(strName)
                If objsProcess.Length > 0 Then

                    For i = objsProcess.Length - 1 To 0 Step -1
                        objsProcess(i).Kill()
                    Next

                End If

                Return

            End If

        Catch ex As Exception

        End Try

        ' The shared backup object is created only here. Timer ticks and the backup routines
        ' depend on it existing.
        RespaldoIns = New Respaldo
        RespaldoIns.Subiendo = False

        ' One-time setup is controlled by the Nuevo setting: "1" runs
        ' Utilerias.CrearConfiguracion, and "0" prevents it from running again.
        If My.Settings.Nuevo = "1" Then
            Utilerias.CrearConfiguracion()
            My.Settings.Nuevo = "0"
        End If

        AgregarHijoAPanel("FrmConexion")

        ' Called directly so that pending uploads start right away instead of after the timer's
        ' first interval.
        TimerPendientes_Tick(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Keeps a single hosted page in PanelContenido: the current child is removed before a new form
    ''' is embedded. TopLevel must be False before a Form can be added to a control collection. Tag
    ''' points to the hosted page. An unknown name leaves the panel empty.
    ''' </summary>
    Private Sub AgregarHijoAPanel(ByVal formHijo As String)
        If PanelContenido.Controls.Count > 0 Then
            PanelContenido.Controls.RemoveAt(0)
        End If
        Select Case formHijo
            Case "FrmConexion"
                Dim f As New FrmConexion
                f.TopLevel = False
                f.FormPrincipal = Me
                f.FormBorderStyle = FormBorderStyle.None
                f.Dock = DockStyle.Fill
                PanelContenido.Controls.Add(f)
                PanelContenido.Tag = f
                f.Show()
            Case "FrmConfiguracion"
                Dim f = New FrmConfiguracion
                f.TopLevel = False
                f.FormPrincipal = Me
                f.FormBorderStyle = FormBorderStyle.None
                f.Dock = DockStyle.Fill
                PanelContenido.Controls.Add(f)
                PanelContenido.Tag = f
                f.Show()
            Case "FrmDescarga"
                Dim f = New FrmDescarga
                f.TopLevel = False
                f.FormPrincipal = Me
                f.FormBorderStyle = FormBorderStyle.None
                f.Dock = DockStyle.Fill
                PanelContenido.Controls.Add(f)
                PanelContenido.Tag = f
                f.Show()
        End Select
    End Sub

#End Region

#Region "Eventos"

#Region "Botones"
    Private Sub btnConexion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConexion.Click
        AgregarHijoAPanel("FrmConexion")
        BotonSeleccionado(sender)
    End Sub

    Private Sub btnConexion_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnConexion.MouseEnter
        MouseHover(sender, True)
    End Sub

    Private Sub btnConexion_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnConexion.MouseLeave
        MouseHover(sender, False)
    End Sub

    Private Sub btnConfigRespaldos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigRespaldos.Click
        AgregarHijoAPanel("FrmConfiguracion")
        BotonSeleccionado(sender)
    End Sub

    Private Sub btnConfigRespaldos_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfigRespaldos.MouseEnter
        MouseHover(sender, True)
    End Sub

    Private Sub btnConfigRespaldos_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfigRespaldos.MouseLeave
        MouseHover(sender, False)
    End Sub

    Private Sub btnListarRespaldos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListarRespaldos.Click
        AgregarHijoAPanel("FrmDescarga")
        BotonSeleccionado(sender)
    End Sub

    Private Sub btnListarRespaldos_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnListarRespaldos.MouseEnter
        MouseHover(sender, True)
    End Sub

    Private Sub btnListarRespaldos_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnListarRespaldos.MouseLeave
        MouseHover(sender, False)
    End Sub

#End Region

#Region "Error Handling"
    ''' <summary>
    ''' Only reports exceptions that are ending the process; other exceptions are ignored here.
    ''' </summary>
    Public Sub UnhandledExceptionEventRaised(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        If e.IsTerminating Then
            MessageBox.Show(e.ExceptionObject.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Shows just the message of an exception raised on the UI thread, and the application keeps
    ''' running.
    ''' </summary>
    Private Sub OnThreadException(ByVal sender As System.Object, ByVal e As ThreadExceptionEventArgs)
        MessageBox.Show(e.Exception.Message)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Counts running processes with this name whose main module was started from this executable's
    ''' path. The current process is among them, so a second match means another copy is already
    ''' running, and this one ends. A single process found skips the check.
    ''' </summary>
    Private Sub ValidarAplicacion()
        Dim objsProcess() As Process
        Dim intExist As Integer = 0
        Dim strName As String = nomProg
        Dim parRutaApp As String = My.Application.Info.DirectoryPath & "\" & nomProg & ".exe"
        objsProcess = System.Diagnostics.Process.GetProcessesByName(strName)
        If objsProcess.Length > 1 Then
            For i = objsProcess.Length - 1 To 0 Step -1
                If parRutaApp = objsProcess(i).Modules(0).FileName Then
                    intExist += 1
                    If intExist >= 2 Then
                        End
                    End If
                End If
            Next
        End If
    End Sub

#Region "Idioma"

    ''' <summary>
    ''' The UI culture must be set before the resources are read, because the designer code and rm
    ''' both follow it. Every top-level control except Panel1, TsStatus and unnamed ones is removed
    ''' and disposed. RecargarTodo then rebuilds the form's controls in the new language. ToList
    ''' takes a snapshot of the collection, since it is modified inside the loop.
    ''' </summary>
    Private Sub ChangeLocaleCultureRunTime(ByVal CultureString As String)

        ' Change the culture string of the current thread to the one you want. Change the string to the desired language
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CultureString)
        Dim currentLangue As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(CultureString) 'Change the string to the desired language
        ' Create a component manager and give it the type of the dialog you want to change localization for. 
        'Let the component manager do its work. All forms as well as all controls inside the form will be changed automatically. 
        Dim resources As New System.ComponentModel.ComponentResourceManager(Me.GetType())
        resources.ApplyResources(Me, "$this", currentLangue)
        For Each ctrl As Control In Me.Controls.Cast(Of Control).ToList()
            If ctrl.Name <> "Panel1" And ctrl.Name <> "" And ctrl.Name <> "TsStatus" Then
                Me.Controls.Remove(ctrl)
                resources.ApplyResources(ctrl, ctrl.Name, currentLangue)
                ctrl.Dispose()
            End If
        Next
        ensamblado = System.Reflection.Assembly.GetExecutingAssembly
        ' Text resources embedded in the executing assembly. From here on, GetString returns
        ' strings for the UI culture set above.
        rm = New Resources.ResourceManager("GarroVan.textos", ensamblado)

        RecargarTodo()

    End Sub

    ''' <summary>
    ''' Running InitializeComponent again recreates the form's controls from the now-localized
    ''' designer resources. The tray icon is disposed and rebuilt so its menu captions also change
    ''' language. The button captions are read from rm because they come from the text resources.
    ''' </summary>
    Private Sub RecargarTodo()
        InitializeComponent()
        If notifyIconBRABETIA IsNot Nothing Then notifyIconBRABETIA.Dispose()
        notifyIconBRABETIA = New NotifyIcon
        notifyIconBRABETIA.Text = "GarroVan"
        notifyIconBRABETIA.Icon = New Icon(RutaIcono)
        ' Creamos menu contexto
        Dim menu As New ContextMenu
        menu.MenuItems.Add(rm.GetString("contextMenuRestaurar"), AddressOf Restaurar)
        menu.MenuItems.Add(rm.GetString("contextMenuRespaldar"), AddressOf Respalda)
        menu.MenuItems.Add(rm.GetString("contextMenuCerrar"), AddressOf Cerrar)
        notifyIconBRABETIA.ContextMenu = menu
        notifyIconBRABETIA.Visible = False
        btnConexion.Text = rm.GetString("Conexion")
        btnConfigRespaldos.Text = rm.GetString("Configurar")
        btnListarRespaldos.Text = rm.GetString("Respaldos")
    End Sub

#End Region

    ''' <summary>
    ''' Called from the background backup threads. Invoke runs the same method synchronously on the
    ''' UI thread, so the caller waits until the text is shown.
    ''' </summary>
    Public Sub MostrarMensaje(ByVal mensaje As String)
        If TxtMensaje.InvokeRequired Then
            Dim del As MostrarMensajeDelegada = AddressOf MostrarMensaje
            Me.Invoke(del, New Object() {mensaje})
        Else
            TxtMensaje.Text = mensaje
        End If
    End Sub

    ''' <summary>
    ''' Shows a balloon only while the tray icon is visible; tiempo is the display time in
    ''' milliseconds.
    ''' </summary>
    Public Sub SetBalloonTip(ByVal icono As Icon, ByVal titulo As String, ByVal texto As String, ByVal tipicon As ToolTipIcon, ByVal tiempo As Integer)
        If notifyIconBRABETIA.Visible Then
            notifyIconBRABETIA.BalloonTipTitle = titulo
            notifyIconBRABETIA.BalloonTipText = texto
            notifyIconBRABETIA.BalloonTipIcon = tipicon
            notifyIconBRABETIA.ShowBalloonTip(tiempo)
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved on every close attempt. Any close reason other than a Windows shutdown is
    ''' cancelled and the form is minimized instead. SizeChanged then hides it to the tray. Cerrar
    ''' uses End to really exit.
    ''' </summary>
    Private Sub FrmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.Save()
        My.Settings.Default.Save()
        ' Closing the window hides it to the tray; a Windows shutdown or logoff ends the program.
        If e.CloseReason <> CloseReason.WindowsShutDown Then
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The window starts in the tray. The SizeChanged handler is called directly, with its
    ''' arguments unused, so that hiding does not depend on a SizeChanged event being raised by the
    ''' state change.
    ''' </summary>
    Private Sub FrmPrincipal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        WindowState = FormWindowState.Minimized
        FrmPrincipal_SizeChanged(1, Nothing)
    End Sub

    Private Sub FrmPrincipal_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Only the minimized state hides the window; restoring is handled by Restaurar.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
            notifyIconBRABETIA.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The busy flag is tested and raised before the background call starts. A tick that arrives
    ''' while a backup or upload runs does nothing. False keeps the weekday schedule in force.
    ''' </summary>
    Private Sub TimerRespaldar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRespaldar.Tick

        If RespaldoIns.Subiendo = False Then

            RespaldoIns.Subiendo = True

            Try
                Dim del As RespaldarDelegada = AddressOf Me.Respaldar
                del.BeginInvoke(False, Nothing, Nothing)
            Catch ex As Exception
                RespaldoIns.Subiendo = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Uses the same guard as TimerRespaldar_Tick. pendientes itself releases the flag when it
    ''' finishes.
    ''' </summary>
    Private Sub TimerPendientes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPendientes.Tick

        If RespaldoIns.Subiendo = False Then

            RespaldoIns.Subiendo = True

            Try
                Dim del As PendientesDelegada = AddressOf Me.pendientes
                del.BeginInvoke(Nothing, Nothing)
            Catch ex As Exception
                RespaldoIns.Subiendo = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Retries queued uploads listed in table "Pendientes". Each row supplies the database name,
    ''' backup type, date, file path and original size. Rows whose file no longer exists, or any row
    ''' while no account is saved, are skipped. Upload results are not checked. The busy flag is
    ''' cleared at the end, which is why callers inside Respaldar raise it again.
    ''' </summary>
    Public Sub pendientes()

        Dim man As New Pendientes

        Dim ds As DataSet = man.DevolverDS

        RespaldoIns.Subiendo = True

        Try
            MostrarMensaje(rm.GetString("mensajeStatus10"))
            Application.DoEvents()
        Catch ex As Exception

        End Try

        ' A missing dataset releases the flag and returns without touching the status text.
        If ds Is Nothing Then
            RespaldoIns.Subiendo = False

            Exit Sub
        End If

        For Each row As DataRow In ds.Tables("Pendientes").Rows

            If System.IO.File.Exists(row("Ruta")) And My.Settings.UsuarioQS <> "" Then

                ' A separate Respaldo object is used for each queued file, so the shared
                ' instance's fields are left untouched.
                Dim res As New Respaldo

                res.NomBD = row("Base")
                res.TipoRespaldo = row("Tipo")
                res.Fecharesp = row("FechaResp")
                res.SubirRespaldo(row.Item("Ruta"), row.Item("TamOriginal"), True)

            End If

        Next

        RespaldoIns.Subiendo = False

        Try
            MostrarMensaje(rm.GetString("mensajeStatus1"))
        Catch ex As Exception
            RespaldoIns.Subiendo = False
        End Try

    End Sub

    Private Sub PanelContenido_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelContenido.Paint

    End Sub

    Private Sub TxtMensaje_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtMensaje.TextChanged

    End Sub

    Private Sub ComboLng_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboLng.SelectionChangeCommitted
        ' Index 0 is Spanish and 1 is English; any other index falls back to Spanish.
        Dim index As Object = sender.SelectedIndex

        If index = 0 Then
            My.Settings.Idioma = "es"
            ChangeLocaleCultureRunTime("es")
            ' Set again after the language change because the rebuild re-runs InitializeComponent,
            ' which creates a fresh combo box.
            ComboLng.SelectedIndex = 0
        ElseIf index = 1 Then
            My.Settings.Idioma = "en"
            ChangeLocaleCultureRunTime("en")
            ComboLng.SelectedIndex = 1
        Else
            My.Settings.Idioma = "es"
            ChangeLocaleCultureRunTime("es")
            ComboLng.SelectedIndex = 0
        End If
        ' Saved immediately so the choice survives even if the process is ended with End.
        My.Settings.Save()

    End Sub

End Class
