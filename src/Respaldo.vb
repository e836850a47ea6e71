Option Explicit On
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports GarroVan.QS

''' <summary>
''' Creates SQL Server backups, compresses and encrypts them, and uploads them in throttled chunks
''' to a WCF service. It also restores a downloaded backup and checks the account's plan and
''' contract with that service. RespaldarF drives the automatic run: it picks full or differential
''' from the weekday settings, then for each database calls Respaldar, compresses and encrypts the
''' file, and passes the result to SubirRespaldo. The public fields carry state between these steps:
''' Respaldar writes NombreRespaldo, the upload reads NomBD and TipoRespaldo, and Respaldando and
''' Subiendo flag work in progress. Every service failure ends in CrearServicio, which rebuilds the
''' channel.
''' </summary>
Public Class Respaldo
    ''' <summary>
    ''' Encrypted key. RespaldarF decodes it with Utilerias.Desencriptar and uses it to encrypt the
    ''' zipped backup before upload.
    ''' </summary>
    Const ClaveEncripta As String = "ir9ajuO4oA2CGGNLmXO9aw=="
    Public NomBD As String
    ''' <summary>
    ''' Holds a directory when Respaldar runs, where the .bak name is appended. RestaurarBD reads it
    ''' as the full path of the file to restore.
    ''' </summary>
    Public RutaArchivo As String
    ''' <summary>
    ''' "F" means a full backup. Any other value gives a differential backup.
    ''' </summary>
    Public TipoRespaldo As String
    ''' <summary>
    ''' Set while Respaldar runs. RespaldarF checks it and abandons a run instead of starting a
    ''' second backup.
    ''' </summary>
    Public Respaldando As Boolean
    ''' <summary>
    ''' Full path of the .bak file that the last Respaldar call produced. RespaldarF reads it to
    ''' compress and then delete the file.
    ''' </summary>
    Public NombreRespaldo As String
    ''' <summary>
    ''' Timestamp of the last backup in "yyyyMMdd HH:mm:ss" form. It is stored in the pending list
    ''' and sent to the service as FechaResp.
    ''' </summary>
    Public Fecharesp As String
    Public Subiendo As Boolean
    ''' <summary>
    ''' Encoded service credentials. CrearServicio decodes them and passes them to ValidarAcesso
    ''' after each channel rebuild.
    ''' </summary>
    Dim WSUser As String = "6783NWgQhWr2dtLoBPcnr7Caog22QyW6bsXSzv2c0z7eMnacFQ3HZhcmYnVgs0344K7aucFXbRId1bGAFk55Cju+bI9cwmFJ"
    Dim WSPass As String = "LfAPCRh2kEpAzcEEAfAr7slhZKx7Zd4i1QBJlTEnwq5wPr6VuadHnw=="
    Dim ensamblado As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
    Dim rm As Resources.ResourceManager = Nothing
    ''' <summary>
    ''' 10485760 bytes (10 MiB) is the message and buffer limit of the binding. Each upload chunk of
    ''' Kps*1024 bytes must fit inside it, for example 102400 bytes at the default Kps of 100.
    ''' </summary>
    Const MAX_PAQUETE As Integer = 10485760


    Dim servicio As ISrvGarroVan
    Dim UrlServicio As String
    ''' <summary>
    ''' The resource manager must exist before any message lookup. The endpoint address must be set
    ''' before CrearServicio, because the channel is built from UrlServicio.
    ''' </summary>
    Sub New()
        rm = New System.Resources.ResourceManager("GarroVan.textos", ensamblado)

        ' An endpoint URL in the settings overrides the built-in default.
        If My.Settings.UrlServicio <> "" Then
            UrlServicio = My.Settings.UrlServicio
        Else
            Desencriptar("8Arem8P04SNAGRrPqdUOeg==")
            UrlServicio = Desencriptar("PhBFMXDF9uaT69OJxxKVkWohhkOL4U/IQUKQ7ghBEAZ4mvSIDJz78kqKPOSjOf5UeZSxq+gNxCI=")
        End If

        CrearServicio()
    End Sub


#Region "Crear/Subir/Descargar Respaldos"
    ''' <summary>
    ''' Backs up database NomBD into RutaArchivo and reports success or the error text in the
    ''' Respuesta. The file name has the form NomBD-yyyyMMdd Hmm plus -F.bak or -D.bak. Hours are
    ''' not zero-padded, so 9:05 gives "905" and 14:30 gives "1430".
    ''' </summary>
    Function Respaldar() As Respuesta
        Respaldando = True
        Dim R2 As New Respuesta
        R2.Err = False
        Fecharesp = System.DateTime.Now.ToString("yyyyMMdd HH:mm:ss")
        Dim NomRespaldo As String = NomBD & "-" & String.Format("{0:yyyyMMdd Hmm}", System.DateTime.Now)
        Dim Sql As String
        ' WITH INIT overwrites any existing file of the same name. WITH DIFFERENTIAL stores only
        ' the changes since the last full backup, so a differential needs an earlier full backup
        ' on the server.
        If (TipoRespaldo = "F") Then
            NomRespaldo &= "-F.bak"
            Sql = "BACKUP DATABASE @NomBD TO DISK = @Ruta WITH INIT"
        Else
            NomRespaldo &= "-D.bak"
            Sql = "BACKUP DATABASE @NomBD TO DISK = @Ruta WITH DIFFERENTIAL"
        End If
        NombreRespaldo = RutaArchivo & "\" & NomRespaldo
        Dim sqb As New SqlConnectionStringBuilder
        sqb.ConnectionString = My.MySettings.Default.CadenaConexion
        ' The connection targets master, so the session does not hold the database being backed up
        ' as its current database.
        sqb.InitialCatalog = "master"
        Using cnx As New SqlConnection(sqb.ConnectionString)
            Try
                cnx.Open()
                Dim comm As New SqlCommand(Sql, cnx)
                comm.Parameters.AddWithValue("@NomBD", NomBD)
                comm.Parameters.AddWithValue("@Ruta", RutaArchivo & "\" & NomRespaldo)
                ' A timeout of zero removes the command time limit, because backups of large
                ' databases can run for a long time.
                comm.CommandTimeout = 0
                comm.ExecuteNonQuery()
                cnx.Close()
                ' The flag is cleared on both paths, so a failed backup does not block later runs.
                Respaldando = False
                Return R2
            Catch ex As Exception
                cnx.Close()
                Respaldando = False
                R2.Err = True
                R2.mensaje = ex.Message
                Return R2
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Reads the finish date of the newest full backup (type 'D') or differential backup (type 'I')
    ''' of a database from msdb's backup history. The date is returned as text in mensaje.
    ''' </summary>
    Private Function ObtenerFechaResp(ByVal NombreBd As String, ByVal tipo As String) As Respuesta
        Dim R2 As New Respuesta
        R2.Err = False
        If (My.MySettings.Default.CadenaConexion = "") Then
            R2.Err = True
            R2.mensaje = "No hay ningun servidor configurado"
            Return R2
        End If
        Try
            Dim da As New SqlDataAdapter
            Dim dset As New DataSet
            Dim Sql As String = Nothing
            If (tipo = "F") Then
                Sql = "select top 1 backup_set_id,database_name,backup_finish_date as backup_finish_date,type from msdb..backupset where database_name=@NombreBd and type='D' order by backup_set_id desc"
            Else
                Sql = "select top 1 backup_set_id,database_name,backup_finish_date ,type from msdb..backupset where database_name=@NombreBd and type='I' order by backup_set_id desc"
            End If

            Using cnx As New SqlConnection(My.MySettings.Default.CadenaConexion)
                Using comm As New SqlCommand(Sql, cnx)
                    comm.Parameters.AddWithValue("@NombreBd", NombreBd)
                    cnx.Open()
                    Try
                        da.SelectCommand = comm
                        dset = New DataSet
                        da.Fill(dset, "Resp")
                        cnx.Close()
                        ' When there is no backup history, Rows(0) throws. The catch below turns
                        ' this into Err = True, with the exception message as the text.
                        R2.mensaje = dset.Tables("Resp").Rows(0).Item("backup_finish_date").ToString
                        Return R2
                    Catch ex As Exception
                        cnx.Close()
                        R2.Err = True
                        R2.mensaje = ex.Message
                        Return R2
                    End Try
                End Using
            End Using
        Catch ex As Exception
            R2.Err = True
            R2.mensaje = ex.Message
            Return R2
        End Try
        Return R2
    End Function
    ''' <summary>
    ''' Restores NomBD from the file in RutaArchivo and deletes that file after a successful
    ''' restore. The recovery text is appended verbatim after the FROM DISK clause, so the caller
    ''' supplies any WITH options.
    ''' </summary>
    Function RestaurarBD(ByVal recovery As String) As Respuesta
        Dim R2 As New Respuesta
        R2.Err = False
        Dim SqlUpdate As String = "RESTORE DATABASE @NomBD FROM DISK = @Ruta " & recovery


        ' A restore needs exclusive use of the database, so every open session on it is killed
        ' first. A failure there is only shown to the user, and the restore is still attempted.
        EliminarSQLCnx()

        Dim sqb As New SqlConnectionStringBuilder
        sqb.ConnectionString = My.MySettings.Default.CadenaConexion
        sqb.InitialCatalog = "master"

        Using cnx As New SqlConnection(sqb.ConnectionString)
            Try
                cnx.Open()
                Dim comm As New SqlCommand(SqlUpdate, cnx)
                comm.Parameters.AddWithValue("@NomBD", NomBD)
                comm.Parameters.AddWithValue("@Ruta", RutaArchivo)
                comm.ExecuteNonQuery()
                cnx.Close()
                File.Delete(RutaArchivo)
                Return R2
            Catch ex As Exception
                cnx.Close()
                R2.Err = True
                R2.mensaje = ex.Message
                Return R2
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Builds one batch of "KILL n;" statements, one for each process whose current database is
    ''' NomBD, and runs it. With no such processes the variable stays NULL, and executing it does
    ''' nothing.
    ''' </summary>
    Private Sub EliminarSQLCnx()
        Dim sqb As New SqlConnectionStringBuilder
        sqb.ConnectionString = My.MySettings.Default.CadenaConexion
        ' The connection uses master so that it is not among the sessions it kills.
        sqb.InitialCatalog = "master"

        Dim cnx As New SqlConnection(sqb.ConnectionString)
        Try
            cnx.Open()
            Dim Sql As String = "DECLARE @KillCommandSQL VARCHAR(max); SELECT @KillCommandSQL = COALESCE(@KillCommandSQL,'') +   'KILL ' + convert(VARCHAR(10),SysProcesses.spid)+   ';' FROM master..SysProcesses WHERE DB_NAME(DBId)=@NomBD; EXEC (@KillCommandSQL)"
            Dim comm As New SqlCommand(Sql, cnx)
            comm.Parameters.AddWithValue("@NomBD", NomBD)
            comm.ExecuteNonQuery()
            cnx.Close()
        Catch ex As Exception
            cnx.Close()
            MessageBox.Show(ex.Message, "Error al cerrar conexiones", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (cnx IsNot Nothing) Then
                cnx.Dispose()
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Asks the service about the subscription state. Err values 3, 2 and 1 each pick a dialog
    ''' title, and any other value shows nothing. Any exception is swallowed, so this check never
    ''' stops an upload.
    ''' </summary>
    Public Sub ValidarVencimiento()
        Try
            Dim R2 As QS.Respuesta = servicio.ValidarServicioNuevo(New ValidarServicioNuevoRequest)
            Dim Tipo As String = ""
            Select Case R2.Err
                Case 3
                    Tipo = "Estimado usuario GarroVan"
                Case 2
                    Tipo = "Este es un recordatorio"
                Case 1
                    Tipo = "!Atención!"
            End Select

            If Tipo <> "" Then
                Dim form As New Vencimiento
                form.mensaje.Text = R2.Descripcion
                form.Text = Tipo
                ' Answering Yes opens the browser at the service's web page.
                If (form.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
                    System.Diagnostics.Process.Start("http://www.backupsite.example")
                Else
                    form.Close()
                End If

            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Uploads the encrypted file NombreDes in chunks, resuming from the byte offset the server
    ''' reports. The file is recorded in Pendientes before the transfer and removed only when the
    ''' server answers "Completo", so an interrupted upload stays pending. TamOriginal is the
    ''' database size in MB. esPendiente marks a retry of a file that is already listed.
    ''' </summary>
    Public Function SubirRespaldo(ByVal NombreDes As String, ByVal TamOriginal As Double, ByVal esPendiente As Boolean) As Respuesta
        Dim R2 As New Respuesta
        Dim Fecha As String = ""
        Dim fs As FileStream
        Try
            Dim Pendientes As New Pendientes
            Dim NoPaq As Long
            Dim req As New ContenidoRemotoNuevo
            Dim R As New QS.Respuesta
            ' Upload rate in KB per second. It defaults to 100 when the Kpbs setting is missing or
            ' not numeric.
            Dim Kps As Integer = 100
            R2.Err = False
            Try
                Kps = CInt(My.MySettings.Default.Kpbs)
            Catch ex As Exception
            End Try
            ' A new full backup makes older pending uploads obsolete, so the list is cleared.
            ' Retried files leave it as it is.
            If (TipoRespaldo = "F" And esPendiente = False) Then
                Pendientes.EliminarTodo()
                If My.Settings.Borrar = "1" And R.NoPaq = 0 Then
                    borrarRespaldos(NomBD, NombreDes)
                End If
            End If
            Pendientes.Agregar(NombreDes, TipoRespaldo, NomBD, TamOriginal, Fecharesp)


            Try
                Fecha = servicio.ObtenerFecha()
            Catch ex As Exception
                CrearServicio()
                R2.Err = True
                R2.mensaje = " Subir respaldo fecha " & ex.Message
                Fecha = servicio.ObtenerFecha()

                Return R2
            End Try

            ' If the service returns an empty date, the current UTC time is used in dd/MM/yyyy
            ' HH:mm:ss form.
            If Fecha = "" Then
                Fecha = String.Format("{0:dd/MM/yyyy HH:mm:ss}", System.DateTime.UtcNow)
            End If

            req.NomBD = NomBD
            req.Tipo = TipoRespaldo
            req.Usuario = My.Settings.UsuarioQS
            req.Contraseña = Encriptar(My.Settings.PassQS)
            req.Nombre = Path.GetFileName(NombreDes)
            req.FechaInicio = Fecha
            req.ZonaHor = TimeZoneInfo.Local.Id

            If My.MySettings.Default.CorreoCompleto = "1" Then
                req.Correo = My.MySettings.Default.Correo
            Else
                req.Correo = ""
            End If

            Dim fi As FileInfo = New FileInfo(NombreDes)
            req.TamañoArchivo = fi.Length
            ' Compressed size in MB, for example 5242880 bytes gives 5.
            req.TamañoComp = fi.Length / (1024 * 1024)
            req.TamañoOrig = TamOriginal
            req.FechaResp = Fecharesp
            req.IDContrato = My.Settings.IDContrato
            ' The service answers with Err = 0 to allow the upload. Its NoPaq gives the number of
            ' bytes it already holds, which is the resume point.
            R = servicio.IniciarConexionNuevo(req)

            ValidarVencimiento()

            If R.Err = 0 Then
                ' MaxT is the byte budget for one second, and it is also the chunk size. At Kps
                ' 100 both are 102400 bytes.
                Dim MaxT As Integer = Kps * 1024
                Dim BytesEnviados As Integer = Kps * 1024
                Dim archBin As Byte() = New Byte(BytesEnviados - 1) {}
                fs = File.OpenRead(NombreDes)
                NoPaq = R.NoPaq
                ' The read continues where the server stopped. enviados starts at the same offset,
                ' so the loop counts only the bytes that remain.
                fs.Seek(NoPaq, SeekOrigin.Begin)


                Dim leidos As Long = 0, enviados As Long = NoPaq, sec As Long = 0
                Dim t1, t2 As DateTime
                t1 = DateTime.Now
                Subiendo = True
                Do
                    ' The last chunk shrinks the buffer so that no stale bytes are sent. For
                    ' example, with a 250000-byte file, after 204800 bytes the buffer becomes
                    ' 45200 bytes, and that read ends the loop.
                    If fs.Length < enviados + BytesEnviados Then
                        Array.Resize(archBin, fs.Length - enviados)
                    End If
                    leidos = fs.Read(archBin, 0, IIf(fs.Length < enviados + BytesEnviados, fs.Length - enviados, BytesEnviados))
                    enviados += leidos
                    sec += leidos

                    ' t1 is reset before each call, so ts measures only that one GuardarPaquete
                    ' round trip.
                    t1 = DateTime.Now
                    R = servicio.GuardarPaquete(New PaqueteRemoto(archBin))

                    t2 = DateTime.Now
                    Dim ts As TimeSpan = t2.Subtract(t1)
                    ' When a full chunk went out in under a second, the thread sleeps for the rest
                    ' of that second. A 300 ms send sleeps 700 ms, which holds the rate near Kps
                    ' KB per second. A send that takes longer than a second needs no pause.
                    If ts.TotalMilliseconds < 1000 Then
                        If sec >= MaxT Then
                            Thread.Sleep(1000 - ts.TotalMilliseconds)
                            sec = 0
                            t1 = DateTime.Now
                        End If
                    Else
                        sec = 0
                        t1 = DateTime.Now
                    End If


                Loop While enviados < fi.Length And R.Err = 0 And leidos > 0

                fs.Close()


                ' "Completo" from the server confirms the whole file arrived. Only then is the
                ' pending entry removed and the backup closed on the service.
                If R.Descripcion = "Completo" Then
                    Pendientes.Eliminar(NombreDes, TipoRespaldo)
                    servicio.FinalizarRespaldo(New FinalizarRespaldoRequest)
                ElseIf R.Err <> 0 Then
                    R2.Err = True
                    R2.mensaje = " servicio: " & R.Descripcion
                End If

            Else
                R2.Err = True
                R2.mensaje = " servicio: " & R.Descripcion
                Return R2
            End If

        Catch ex As Exception
            ' Any exception rebuilds the channel and closes the file, so a later retry can open it
            ' again.
            Subiendo = False
            CrearServicio()
            Try
                If fs IsNot Nothing Then
                    fs.Close()
                End If
            Catch ex2 As Exception
            End Try
            R2.Err = True
            R2.mensaje = " Subir respaldo " & ex.Message
            Return R2
        End Try
        Return R2
    End Function
    ''' <summary>
    ''' Measures throughput by sending a 1,024,000-byte buffer and dividing its length by the
    ''' elapsed milliseconds. For example, 2000 ms gives 512, roughly KB per second. The figure is
    ''' returned as text in mensaje.
    ''' </summary>
    Public Function CalcularTransferencia() As Respuesta
        Dim CR As New ContenidoRemoto
        Dim R As New QS.Respuesta
        Dim R2 As New Respuesta
        R2.Err = False
        Dim t1, t2 As DateTime
        Dim ts As TimeSpan
        Dim archBin As Byte() = New Byte(1023999) {}
        Dim maxT As Integer
        Try
            t1 = DateTime.Now
            CR.Archivo = archBin
            R = servicio.SubirArchivo(CR)
            t2 = DateTime.Now
            ts = t2.Subtract(t1)
            ' Only Err = 1 from the service counts as a failure here.
            If R.Err = 1 Then
                R2.Err = True
                R2.mensaje = R.Descripcion
                Return R2
            End If

            maxT = archBin.Length / ts.TotalMilliseconds
            R2.mensaje = maxT.ToString
        Catch ex As Exception
            R2.Err = True
            R2.mensaje = ex.Message
        End Try
        Return R2
    End Function
    ''' <summary>
    ''' Returns the backups stored for the configured contract. A service failure rebuilds the
    ''' channel and returns an empty DataSet.
    ''' </summary>
    Public Function ListarRespaldos(ByVal usuarioqs As String, ByVal passqs As String) As DataSet
        Dim ds As New DataSet
        Try
            ds = servicio.ListaArchivosNuevo(My.Settings.IDContrato)
        Catch ex As Exception
            CrearServicio()
        End Try
        Return ds
    End Function
    Public Function ObtenerCorreo(ByVal usuarioqs As String, ByVal passqs As String) As DataSet
        Dim ds As New DataSet
        Try
            ds = servicio.ObtenerDatos(usuarioqs, passqs)
        Catch ex As Exception
            CrearServicio()
        End Try
        Return ds
    End Function
    Public Function ObtenerContratos(ByVal usuarioqs As String, ByVal passqs As String) As DataSet
        Dim ds As New DataSet
        Try
            ' The machine's MAC address is sent with the credentials to get the contracts for this
            ' computer.
            ds = servicio.GetContratos(usuarioqs, passqs, getMacAddress)
            Return ds
        Catch ex As Exception
            CrearServicio()
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Binds the configured contract to this machine's MAC address. It returns False when no
    ''' contract is configured or when the call fails.
    ''' </summary>
    Public Function AsignarContrato(ByVal usuarioqs As String, ByVal passqs As String) As Boolean
        Dim H As Boolean = False

        Try
            If Not My.Settings.IDContrato = Nothing Then
                H = servicio.AsignarContrato(usuarioqs, passqs, My.Settings.IDContrato, getMacAddress)
            End If
            Return H

        Catch ex As Exception
            CrearServicio()
        End Try
        Return H
    End Function
    ''' <summary>
    ''' Downloads a backup, saves it through GuardarArchivoRemoto, and restores it from the
    ''' configured backup folder. Any failure shows the full exception, rebuilds the channel and
    ''' returns False.
    ''' </summary>
    Public Function DescargarRespaldos(ByVal Nombre As String, ByVal NomBD As String, ByVal unico As Boolean) As Boolean

        Dim p As New Peticion
        p.Usuario = My.MySettings.Default.UsuarioQS
        p.Contraseña = Encriptar(My.MySettings.Default.PassQS)
        p.NomBD = NomBD
        p.Nombre = Nombre
        Try
            GuardarArchivoRemoto(servicio.Descargar(p))
            LlamarRestaurar(My.Settings.RutaRespaldo & "\" & p.Nombre, p.NomBD, unico)
            MsgBox(rm.GetString("FinDescarga"))


        Catch ex As Exception
            MsgBox(ex.ToString)
            CrearServicio()
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Returns the package the service suggests for the given size, or an empty string when the
    ''' call fails.
    ''' </summary>
    Public Function ObtenerPaqueteSugerido(ByVal tam As Double) As String
        Dim R As String = ""
        Try
            R = servicio.ObtenerSugerido(tam)
        Catch ex As Exception

        End Try
        Return R
    End Function
    ''' <summary>
    ''' Checks that the configured contract's plan allows tam MB of databases for this user and
    ''' machine. Err = True means the plan check failed, no contract is set, or the service could
    ''' not be reached. Without a contract, the contract list is fetched and the user is warned.
    ''' </summary>
    Public Function ValidarServicioUsuario(ByVal tam As Double) As Respuesta
        Dim R2 As New Respuesta
        R2.Err = False
        R2.mensaje = ""
        Dim intentos As Integer = 0
        Do
            Try
                If My.MySettings.Default.IDContrato <> Nothing Then
                    R2.Err = servicio.ValidarPlanClienteNuevo(My.MySettings.Default.UsuarioQS, Encriptar(My.MySettings.Default.PassQS), getMacAddress, My.MySettings.Default.IDContrato, tam)
                Else
                    R2.Err = True
                    ObtenerContratos(My.Settings.UsuarioQS, My.Settings.PassQS)
                    MsgBox(rm.GetString("SinContrato"), vbExclamation, rm.GetString("Aceptar"))
                    R2.mensaje = rm.GetString("SinContrato")
                End If
            Catch ex As Exception
                R2.Err = True

                R2.mensaje = ex.Message
                CrearServicio()
                ' One more try on the new channel; a service that still fails ends the check.
                intentos += 1
                If intentos < 2 Then Continue Do
            End Try
            Exit Do
        Loop
        Return R2

    End Function

    ''' <summary>
    ''' Starts 1001 threads, each running an immediate backup run with its loop index.
    ''' </summary>
    Private Sub PruebaStress()
        Try
            For i = 0 To 1000
                Dim hilo As New Thread(Sub() RespaldarF(True, i))
                hilo.Start()
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs one automatic cycle: checks the schedule, credentials, plan and once-a-day rule, then
    ''' backs up, compresses, encrypts and uploads each database listed by ListaBD. i is added to
    ''' the encrypted file name. Subiendo is cleared at the end on every path.
    ''' </summary>
    Public Function RespaldarF(ByVal RespaldarAhora As Boolean, ByVal i As Integer) As Object

        Try
            Dim bd As New ListaBD
            Dim dst As DataSet
            Dim Fechatemp, Fechaactual As Date
            Dim HAuto As String = ""
            Dim HResp As String

            Dim tipoDia As String = "F"
            Dim Resp As New Respuesta
            ' The weekday picks the scheduled time (HAuto) and the backup type (tipoDia) from the
            ' settings. tipoDia starts as "F".
            Select Case System.DateTime.Today.DayOfWeek
                Case DayOfWeek.Monday
                    HAuto = My.MySettings.Default.HLunes
                    tipoDia = My.Settings.Lunes
                Case DayOfWeek.Tuesday
                    HAuto = My.MySettings.Default.HMartes
                    tipoDia = My.Settings.Martes
                Case DayOfWeek.Wednesday
                    HAuto = My.MySettings.Default.HMiercoles
                    tipoDia = My.Settings.Miercoles
                Case DayOfWeek.Thursday
                    HAuto = My.MySettings.Default.HJueves
                    tipoDia = My.Settings.Jueves
                Case DayOfWeek.Friday
                    HAuto = My.MySettings.Default.HViernes
                    tipoDia = My.Settings.Viernes
                Case DayOfWeek.Saturday
                    HAuto = My.MySettings.Default.HSabado
                    tipoDia = My.Settings.Sabado
                Case DayOfWeek.Sunday
                    HAuto = My.MySettings.Default.HDomingo
                    tipoDia = My.Settings.Domingo
            End Select
            HResp = Date.Now.ToString("HH:mm")
            ' Nothing runs until both service credentials are configured.
            If (Not My.MySettings.Default.UsuarioQS.ToString() = "" And Not My.MySettings.Default.PassQS.ToString() = "") Then
                ' Both values are "HH:mm" text, so a string comparison orders them like times. For
                ' example, "09:30" >= "08:00" is true. RespaldarAhora skips the schedule.
                If HResp >= HAuto Or RespaldarAhora Then
                    Dim TamAPRespaldar As Double
                    If Not My.MySettings.Default.TamTotal.ToString() = "" Then
                        TamAPRespaldar = My.MySettings.Default.TamTotal
                    End If
                    Dim R As Respuesta = ValidarServicioUsuario(TamAPRespaldar)
                    ' A plan check that fails stops the whole cycle before any backup is made.
                    If R.Err Then
                        FrmPrincipal.MostrarMensaje("Se supero el maximo de mb bases de datos :" & R.mensaje)
                        Subiendo = False
                        Exit Function
                    End If
                    Fechaactual = DateTime.Now
                    ' An empty last-run date is treated as yesterday, so the first run always goes
                    ' ahead.
                    If My.MySettings.Default.FechaUltRespaldo = "" Then
                        Fechatemp = Fechaactual.AddDays(-1)
                    Else
                        Fechatemp = Convert.ToDateTime(My.MySettings.Default.FechaUltRespaldo)
                    End If
                    ' Backups run only once per calendar day. If the stored date matches today,
                    ' the else branch handles pending uploads instead.
                    If Fechaactual.ToShortDateString <> Fechatemp.ToShortDateString Then


                        dst = bd.DevolverDS
                        For Each row In dst.Tables("BD").Rows
                            'Se trata de hacer una recuperacion full antes de que se pase a diferencial
                            If My.MySettings.Default.RespFull = "" Then
                                tipoDia = "F"
                            End If
                            Resp = Nothing
                            NomBD = row("Nombrebd")
                            TipoRespaldo = tipoDia
                            RutaArchivo = My.MySettings.Default.RutaRespaldo
                            Dim TamEnMB As Double
                            Dim PDir As String
                            Dim RDir As String
                            Try
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus2"))
                            Catch ex As Exception
                            End Try

                            ' If another backup is in progress, the whole cycle is abandoned and
                            ' not just this database.
                            If (Respaldando) Then
                                Subiendo = False
                                Exit Function
                            End If
                            Resp = Respaldar()
                            If (Resp.Err) Then
                                Try
                                    FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus3"))
                                Catch ex As Exception
                                End Try
                                Continue For
                            End If

                            ' The run date is saved after the first successful backup, so a
                            ' failure later in the loop does not repeat the cycle the same day.
                            My.MySettings.Default.FechaUltRespaldo = Fechaactual.Date
                            My.MySettings.Default.Save()

                            Dim funciones As New FuncionesBd
                            TamEnMB = funciones.ObtenerTamañoBD(row("Nombrebd"))
                            Try
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus7"))
                            Catch ex As Exception
                            End Try

                            ' Utilerias.Comprimir must leave the zip beside the .bak with the same
                            ' base name, because RDir is derived from NombreRespaldo.
                            If (Not Utilerias.Comprimir(NombreRespaldo)) Then
                                Try
                                    FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus4"))
                                Catch ex As Exception
                                End Try

                                Continue For
                            End If
                            Try
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus9"))
                            Catch ex As Exception
                            End Try

                            RDir = Path.ChangeExtension(NombreRespaldo, "zip")
                            ' For example, "D:\resp\X-F.bak" with i = 0 gives RDir
                            ' "D:\resp\X-F.zip" and PDir "D:\resp\X-F0.zip.des".
                            PDir = Path.GetDirectoryName(NombreRespaldo) & "\" & Path.GetFileNameWithoutExtension(NombreRespaldo) & i & ".zip.des"
                            Utilerias.EncriptarBak(Utilerias.Desencriptar(ClaveEncripta), RDir, PDir, True)
                            ' Only the encrypted .des file is kept. The raw backup and the zip are
                            ' removed once encryption has run.
                            If IO.File.Exists(NombreRespaldo) Then
                                IO.File.Delete(NombreRespaldo)
                            End If
                            If IO.File.Exists(RDir) Then
                                IO.File.Delete(RDir)
                            End If

                            Resp.Err = False
                            Resp.mensaje = ""

                            Subiendo = True
                            ' A full backup records its time in RespFull, which ends the forced
                            ' full backups above. A differential backup asks the main form to
                            ' process pending uploads first.
                            If (tipoDia = "F") Then
                                My.MySettings.Default.RespFull = Date.Now.ToString
                            Else

                                Try
                                    FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus10"))
                                    FrmPrincipal.pendientes()
                                Catch ex As Exception

                                    Subiendo = False
                                End Try
                            End If
                            Try
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus8"))
                            Catch ex As Exception

                            End Try

                            If Me Is Nothing Then
                                FrmPrincipal.MostrarMensaje("Se perdio instancia de respaldo")
                                Subiendo = True
                            End If
                            ' Each database uploads its own encrypted file. An error is shown,
                            ' written to errores.txt, and the loop moves on to the next database.
                            Resp = SubirRespaldo(PDir, TamEnMB, False)
                            If (Resp.Err) Then
                                Try
                                    FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus5") & Resp.mensaje)
                                    File.WriteAllText("errores.txt", Resp.mensaje)
                                Catch ex As Exception
                                    Continue For
                                End Try
                                Continue For
                            End If
                            Try
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus6") & " " & Resp.mensaje)
                            Catch ex As Exception
                            End Try

                        Next
                    Else

                        Try
                            ' Outside the daily backup, only pending uploads are processed. The
                            ' status message appears only for a manual run.
                            FrmPrincipal.pendientes()
                            If RespaldarAhora = True Then
                                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus11"))
                            End If
                        Catch ex As Exception
                            Subiendo = False
                        End Try

                    End If
                Else

                    Try
                        FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus1"))
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            Subiendo = False
            ' After an unexpected error, the last-run date is set to now, so the cycle is not
            ' retried on the same day.
            My.MySettings.Default.FechaUltRespaldo = Date.Now
            My.MySettings.Default.Save()
            Try
                FrmPrincipal.MostrarMensaje(rm.GetString("mensajeStatus5") & ex.Message)
            Catch exa As Exception
            End Try

        End Try
        Subiendo = False
    End Function
    ''' <summary>
    ''' Builds the net.tcp channel to UrlServicio with no transport or message security and 10 MiB
    ''' buffer and message limits. Four-hour send, receive and close timeouts allow long chunk
    ''' uploads. Login with the decoded credentials follows, and a failed login is ignored, so a
    ''' broken channel shows up only on the next call, whose catch rebuilds it again.
    ''' </summary>
    Private Sub CrearServicio()

        Dim wcfB As New NetTcpBinding
        wcfB.MaxBufferPoolSize = MAX_PAQUETE
        wcfB.MaxBufferSize = MAX_PAQUETE
        wcfB.MaxConnections = 10
        wcfB.MaxReceivedMessageSize = MAX_PAQUETE
        wcfB.ReaderQuotas = Xml.XmlDictionaryReaderQuotas.Max
        wcfB.PortSharingEnabled = False
        wcfB.TransactionFlow = False
        wcfB.Security.Mode = SecurityMode.None
        wcfB.Security.Message.ClientCredentialType = MessageCredentialType.None
        wcfB.Security.Transport.ProtectionLevel = Net.Security.ProtectionLevel.None
        wcfB.Security.Transport.ClientCredentialType = TcpClientCredentialType.None
        wcfB.ListenBacklog = MAX_PAQUETE
        wcfB.SendTimeout = New TimeSpan(4, 0, 0)
        wcfB.ReceiveTimeout = New TimeSpan(4, 0, 0)
        wcfB.CloseTimeout = New TimeSpan(4, 0, 0)

        Dim eAdd As New EndpointAddress(UrlServicio)
        servicio = New SrvGarroVanClient(wcfB, eAdd)
        Try
            servicio.ValidarAcesso(Utilerias.Desencriptar(WSUser), Utilerias.Desencriptar(WSPass))
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
