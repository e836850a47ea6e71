' Stand-in for SQL Server, which can't be had here. It listens on 127.0.0.1 only and speaks enough
' TDS 7.4 for Mono's SqlClient: PRELOGIN without encryption, LOGIN7 with SQL authentication, SQL
' batches and RPC sp_executesql with their parameters. It answers the statements that GarroVan
' sends (the database list, sp_helpdb sizes, BACKUP, RESTORE and the KILL batch) and refuses any
' other with an error. Each database is a file NAME.mdf in the data folder; master, model, msdb and
' tempdb are always there. Each session is in the database its login names (master by default);
' the KILL batch ends the other sessions in the database it names, and RESTORE refuses a database
' that another session is in. It also answers SQL Browser's instance query on UDP 127.0.0.1:1434.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Class ServidorTds

    Public Const Instancia As String = "GARROVAN"
    Public Shared ReadOnly Sistema As String() = {"master", "model", "msdb", "tempdb"}
    Private Const TamPaquete As Integer = 4096
    Private Shared ReadOnly Intercalacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Property Puerto As Integer
    Private ReadOnly usuario As String
    Private ReadOnly clave As String
    Private ReadOnly carpeta As String
    Private escucha As TcpListener
    Private navegador As UdpClient
    ' The open sessions and the database each one is in.
    Private ReadOnly sesiones As New Dictionary(Of TcpClient, String)
    <ThreadStatic> Private Shared sesionActual As TcpClient

    Public Sub New(ByVal puerto As Integer, ByVal usuario As String, ByVal clave As String, ByVal carpeta As String)
        Me.Puerto = puerto
        Me.usuario = usuario
        Me.clave = clave
        Me.carpeta = carpeta
        Directory.CreateDirectory(carpeta)
    End Sub

    Public Sub Iniciar()
        escucha = New TcpListener(IPAddress.Loopback, Puerto)
        escucha.Start()
        Puerto = CType(escucha.LocalEndpoint, IPEndPoint).Port
        Hilo(AddressOf Aceptar)
        Try
            navegador = New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
            Hilo(AddressOf ResponderNavegador)
        Catch ex As SocketException
            Console.Error.WriteLine("SQL Browser port 1434 is taken: " & ex.Message)
        End Try
    End Sub

    Public Sub Detener()
        escucha.Stop()
        If navegador IsNot Nothing Then navegador.Close()
    End Sub

    Private Shared Sub Hilo(ByVal trabajo As ThreadStart)
        Dim t As New Thread(trabajo)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Aceptar()
        Try
            Do
                Dim cliente As TcpClient = escucha.AcceptTcpClient()
                Hilo(Sub() Atender(cliente))
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ' SQL Browser: CLNT_UCAST_EX (3) or CLNT_UCAST_INST (4) is answered with SVR_RESP (5).
    Private Sub ResponderNavegador()
        Try
            Do
                Dim origen As New IPEndPoint(IPAddress.Any, 0)
                Dim pedido As Byte() = navegador.Receive(origen)
                ' Only the unicast queries 3 and 4 are answered here. SQL Browser also answers the
                ' broadcast query (2) and the dedicated admin connection query.
                If pedido.Length = 0 OrElse (pedido(0) <> 3 AndAlso pedido(0) <> 4) Then Continue Do
                If pedido(0) = 4 AndAlso Not Encoding.ASCII.GetString(pedido, 1, pedido.Length - 1).TrimEnd(ChrW(0)).Equals(Instancia, StringComparison.OrdinalIgnoreCase) Then Continue Do
                Dim texto As Byte() = Encoding.ASCII.GetBytes("ServerName;127.0.0.1;InstanceName;" & Instancia & ";IsClustered;No;Version;15.0.2000.5;tcp;" & Puerto & ";;")
                Dim respuesta As New List(Of Byte) From {5, CByte(texto.Length And &HFF), CByte(texto.Length >> 8)}
                respuesta.AddRange(texto)
                navegador.Send(respuesta.ToArray(), respuesta.Count, origen)
            Loop
        Catch ex As Exception
        End Try
    End Sub

#Region "Conexión"

    Private Sub Atender(ByVal cliente As TcpClient)
        sesionActual = cliente
        Using cliente
            Dim s As NetworkStream = cliente.GetStream()
            Try
                Do
                    Dim tipo As Byte
                    Dim datos As Byte() = LeerMensaje(s, tipo)
                    If datos Is Nothing Then Exit Do
                    Select Case tipo
                        Case &H12
                            Enviar(s, Prelogin())
                        Case &H10
                            Dim respuesta As New Respuesta
                            Dim aceptado As Boolean = Login(datos, respuesta)
                            Enviar(s, respuesta.Bytes)
                            If Not aceptado Then Exit Do
                            SyncLock sesiones
                                sesiones(cliente) = BaseDelLogin(datos)
                            End SyncLock
                        Case &H1
                            Dim pos As Integer = BitConverter.ToInt32(datos, 0)
                            Enviar(s, Ejecutar(Encoding.Unicode.GetString(datos, pos, datos.Length - pos), New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase), False))
                        Case &H3
                            Enviar(s, Rpc(datos))
                        Case &HE
                            Enviar(s, Transaccion(datos))
                        Case &H6
                            Dim r As New Respuesta
                            r.Done(&HFD, &H20, 0)
                            Enviar(s, r.Bytes)
                    End Select
                Loop
            Catch ex As IOException
            Finally
                SyncLock sesiones
                    sesiones.Remove(cliente)
                End SyncLock
            End Try
        End Using
    End Sub

    ' The other sessions in a database.
    Private Function Otras(ByVal baseDatos As String) As List(Of TcpClient)
        SyncLock sesiones
            Return sesiones.Where(Function(p) p.Key IsNot sesionActual AndAlso p.Value.Equals(baseDatos, StringComparison.OrdinalIgnoreCase)).Select(Function(p) p.Key).ToList()
        End SyncLock
    End Function

    Private Shared Function LeerMensaje(ByVal s As Stream, ByRef tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream
        Do
            Dim cabecera(7) As Byte
            If Not LeerTodo(s, cabecera) Then Return Nothing
            tipo = cabecera(0)
            Dim cuerpo((cabecera(2) * 256 + cabecera(3)) - 9) As Byte
            If Not LeerTodo(s, cuerpo) Then Return Nothing
            mensaje.Write(cuerpo, 0, cuerpo.Length)
            If (cabecera(1) And 1) = 1 Then Return mensaje.ToArray()
        Loop
    End Function

    Private Shared Function LeerTodo(ByVal s As Stream, ByVal buffer As Byte()) As Boolean
        Dim leidos As Integer = 0
        While leidos < buffer.Length
            Dim n As Integer = s.Read(buffer, leidos, buffer.Length - leidos)
            If n = 0 Then Return False
            leidos += n
        End While
        Return True
    End Function

    ' Sends a tabular result (type 4), split into packets of the negotiated size.
    Private Shared Sub Enviar(ByVal s As Stream, ByVal datos As Byte())
        Dim pos As Integer = 0
        Dim numero As Byte = 1
        Do
            Dim n As Integer = Math.Min(TamPaquete - 8, datos.Length - pos)
            Dim ultimo As Boolean = pos + n >= datos.Length
            Dim largo As Integer = n + 8
            ' The SPID bytes are always 0 here, whereas SQL Server puts the session's id in them.
            Dim cabecera As Byte() = {4, CByte(If(ultimo, 1, 0)), CByte(largo >> 8), CByte(largo And &HFF), 0, 0, numero, 0}
            s.Write(cabecera, 0, 8)
            s.Write(datos, pos, n)
            pos += n
            numero = CByte((numero + 1) Mod 256)
            If ultimo Then Exit Do
        Loop
        s.Flush()
    End Sub

    ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID and MARS, then the terminator.
    Private Shared Function Prelogin() As Byte()
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 4, 4, 0, 38, 0, 1, &HFF,
                15, 0, 7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0}
    End Function

    Private Function Login(ByVal datos As Byte(), ByVal r As Respuesta) As Boolean
        Dim nombre As String = Cadena(datos, 40)
        Dim contrasena As Byte() = New Byte(BitConverter.ToUInt16(datos, 46) * 2 - 1) {}
        Array.Copy(datos, BitConverter.ToUInt16(datos, 44), contrasena, 0, contrasena.Length)
        For i As Integer = 0 To contrasena.Length - 1
            Dim b As Integer = contrasena(i) Xor &HA5
            contrasena(i) = CByte(((b And &HF) << 4) Or (b >> 4))
        Next
        ' An empty user name, as integrated authentication sends, is refused outright here. SQL
        ' Server would carry on with the SSPI exchange and may accept the login.
        If nombre = "" Then
            r.Error(18452, 14, "Login failed. The login is from an untrusted domain and cannot be used with Integrated authentication.")
            r.Done(&HFD, 2, 0)
            Return False
        End If
        If nombre <> usuario OrElse Encoding.Unicode.GetString(contrasena) <> clave Then
            r.Error(18456, 14, "Login failed for user '" & nombre & "'.")
            r.Done(&HFD, 2, 0)
            Return False
        End If
        Dim baseDatos As String = BaseDelLogin(datos)
        If Not Sistema.Contains(baseDatos, StringComparer.OrdinalIgnoreCase) AndAlso Not File.Exists(Path.Combine(carpeta, baseDatos & ".mdf")) Then
            r.Error(4060, 11, "Cannot open database '" & baseDatos & "' requested by the login. The login failed.")
            r.Done(&HFD, 2, 0)
            Return False
        End If
        r.EnvCambio(1, baseDatos, "master")
        r.EnvBinario(7, Intercalacion, New Byte() {})
        r.EnvCambio(2, "us_english", "")
        ' The packet size stays 4096 whatever LOGIN7 asked for. SQL Server grants the requested
        ' size within its limits and announces that size instead.
        r.EnvCambio(4, TamPaquete.ToString(), TamPaquete.ToString())
        r.LoginAck()
        r.Done(&HFD, 0, 0)
        Return True
    End Function

    ' The login's database (ibDatabase, cchDatabase at 68), master when it names none.
    Private Shared Function BaseDelLogin(ByVal datos As Byte()) As String
        Return If(Cadena(datos, 68) = "", "master", Cadena(datos, 68))
    End Function

    Private Shared Function Cadena(ByVal datos As Byte(), ByVal posicion As Integer) As String
        Return Encoding.Unicode.GetString(datos, BitConverter.ToUInt16(datos, posicion), BitConverter.ToUInt16(datos, posicion + 2) * 2)
    End Function

    ' Transaction manager requests: begin (5), commit (7) and rollback (8) of a local transaction,
    ' announced with the matching ENVCHANGE; the statements here have nothing to undo.
    Private Shared Function Transaccion(ByVal datos As Byte()) As Byte()
        Dim r As New Respuesta
        Dim pos As Integer = BitConverter.ToInt32(datos, 0)
        ' The descriptor is the handling thread's id, so every transaction on one connection gets
        ' the same one. SQL Server gives each transaction its own descriptor.
        Dim descriptor As Byte() = BitConverter.GetBytes(CLng(Thread.CurrentThread.ManagedThreadId))
        ' Any other request type, such as a savepoint, gets a bare DONE with no error and no
        ' ENVCHANGE. SQL Server acts on those requests too.
        Select Case BitConverter.ToUInt16(datos, pos)
            Case 5
                r.EnvBinario(8, descriptor, New Byte() {})
            Case 7
                r.EnvBinario(9, New Byte() {}, descriptor)
            Case 8
                r.EnvBinario(10, New Byte() {}, descriptor)
        End Select
        r.Done(&HFD, 0, 0)
        Return r.Bytes
    End Function

#End Region

#Region "Sentencias"

    ' RPC: ALL_HEADERS, the procedure (sp_executesql is id 10), then statement, definitions and values.
    Private Function Rpc(ByVal datos As Byte()) As Byte()
        Dim pos As Integer = BitConverter.ToInt32(datos, 0)
        Dim largoNombre As Integer = BitConverter.ToUInt16(datos, pos)
        Dim procedimiento As String
        If largoNombre = &HFFFF Then
            procedimiento = If(BitConverter.ToUInt16(datos, pos + 2) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(datos, pos + 2))
            pos += 4
        Else
            procedimiento = Encoding.Unicode.GetString(datos, pos + 2, largoNombre * 2)
            pos += 2 + largoNombre * 2
        End If
        pos += 2
        Dim valores As New List(Of KeyValuePair(Of String, String))
        While pos < datos.Length
            Dim nombre As String = Encoding.Unicode.GetString(datos, pos + 1, datos(pos) * 2)
            pos += 1 + datos(pos) * 2 + 1
            valores.Add(New KeyValuePair(Of String, String)(nombre, LeerValor(datos, pos)))
        End While
        ' Only sp_executesql is run here. SQL Server would run any stored procedure, whether it is
        ' named by text or by id.
        If Not procedimiento.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse valores.Count = 0 Then
            Dim r As New Respuesta
            r.Error(2812, 16, "Could not find stored procedure '" & procedimiento & "'.")
            r.Done(&HFE, 2, 0)
            Return r.Bytes
        End If
        Dim parametros As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 2 To valores.Count - 1
            parametros(valores(i).Key) = valores(i).Value
        Next
        Return Ejecutar(valores(0).Value, parametros, True)
    End Function

    Private Shared Function LeerValor(ByVal datos As Byte(), ByRef pos As Integer) As String
        Dim tipo As Byte = datos(pos)
        pos += 1
        Select Case tipo
            Case &HE7, &HA7, &HEF, &HAF
                Dim maximo As Integer = BitConverter.ToUInt16(datos, pos)
                pos += 2 + 5
                Dim bytes As New MemoryStream
                If maximo = &HFFFF Then
                    Dim total As ULong = BitConverter.ToUInt64(datos, pos)
                    pos += 8
                    If total = ULong.MaxValue Then Return Nothing
                    Do
                        Dim trozo As Integer = BitConverter.ToInt32(datos, pos)
                        pos += 4
                        If trozo = 0 Then Exit Do
                        bytes.Write(datos, pos, trozo)
                        pos += trozo
                    Loop
                Else
                    Dim largo As Integer = BitConverter.ToUInt16(datos, pos)
                    pos += 2
                    If largo = &HFFFF Then Return Nothing
                    bytes.Write(datos, pos, largo)
                    pos += largo
                End If
                Return If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode, Encoding.GetEncoding(1252)).GetString(bytes.ToArray())
            ' Only character parameter types are read here. SQL Server accepts parameters of every
            ' type.
            Case Else
                Throw New NotSupportedException("Parameter type " & tipo & " is not supported.")
        End Select
    End Function

    Private Function Ejecutar(ByVal sql As String, ByVal parametros As Dictionary(Of String, String), ByVal esRpc As Boolean) As Byte()
        Dim r As New Respuesta
        Dim texto As String = sql.Trim().ToLowerInvariant()
        Dim filas As Integer = 0
        Try
            ' Only this prefix is matched, so any WHERE or ORDER BY after it is ignored. Every
            ' database comes back, the system ones first and then the rest by name, whereas SQL
            ' Server runs the whole query.
            If texto.StartsWith("select name from sys.databases") Then
                filas = r.Tabla("name", Sistema.Concat(Directory.GetFiles(carpeta, "*.mdf").Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(n) n)))
            ElseIf texto.Contains("exec sp_helpdb") Then
                ' Only db_size is sent, in one result set, and an unknown database yields an empty
                ' table. SQL Server's sp_helpdb with a name returns two result sets with more
                ' columns and raises an error for an unknown database.
                Dim archivo As String = ArchivoBd(Parametro(parametros, "@bd"))
                Dim tamanos As New List(Of String)
                If File.Exists(archivo) Then tamanos.Add((New FileInfo(archivo).Length / 1048576.0).ToString("0.00", CultureInfo.InvariantCulture) & " MB")
                filas = r.Tabla("db_size", tamanos)
            ElseIf texto.StartsWith("backup database ") Then
                ' The database and the device always come from @NomBD and @Ruta, whatever the
                ' statement text says, and the backup is a plain copy of the .mdf. SQL Server
                ' parses the statement and writes its own backup format.
                Dim nombre As String = Parametro(parametros, "@NomBD")
                If Not File.Exists(ArchivoBd(nombre)) Then Throw New ErrorSql(911, "Database '" & nombre & "' does not exist. Make sure that the name is entered correctly.")
                Copiar(ArchivoBd(nombre), Parametro(parametros, "@Ruta"), True)
            ElseIf texto.StartsWith("restore database ") Then
                If Otras(Parametro(parametros, "@NomBD")).Count > 0 Then Throw New ErrorSql(3101, "Exclusive access could not be obtained because the database is in use.")
                ' The device file is copied in unchecked, so any file restores here. SQL Server
                ' first checks that the device holds a valid backup set.
                Copiar(ArchivoBd(Parametro(parametros, "@NomBD")), Parametro(parametros, "@Ruta"), False)
            ElseIf texto.Contains("kill ") AndAlso texto.Contains("master..sysprocesses") Then
                ' The sessions WHERE DB_NAME(DBId) = 'name' or = @parameter.
                Dim filtro As Match = Regex.Match(sql, "DB_NAME\(DBId\)\s*=\s*(?:'([^']*)'|(@\w+))", RegexOptions.IgnoreCase)
                ' Only the session filter is acted on and the rest of the batch is not run,
                ' whereas SQL Server runs the whole batch.
                If filtro.Success Then
                    For Each otra As TcpClient In Otras(If(filtro.Groups(1).Success, filtro.Groups(1).Value, Parametro(parametros, filtro.Groups(2).Value)))
                        SyncLock sesiones
                            sesiones.Remove(otra)
                        End SyncLock
                        otra.Client.Shutdown(SocketShutdown.Both)
                    Next
                End If
                filas = 0
            Else
                Throw New ErrorSql(102, "Incorrect syntax or statement not supported by this server: '" & sql & "'.")
            End If
            r.Done(If(esRpc, &HFF, &HFD), &H10 Or If(esRpc, 1, 0), filas)
        Catch ex As ErrorSql
            ' Every error is sent with severity 16. SQL Server gives syntax error 102 and
            ' undeclared-variable error 137 severity 15.
            r.Error(ex.Numero, 16, ex.Message)
            r.Done(If(esRpc, &HFF, &HFD), 2 Or If(esRpc, 1, 0), 0)
        End Try
        If esRpc Then r.Done(&HFE, 0, 0)
        Return r.Bytes
    End Function

    Private Shared Function Parametro(ByVal parametros As Dictionary(Of String, String), ByVal nombre As String) As String
        Dim valor As String = Nothing
        If Not parametros.TryGetValue(nombre, valor) OrElse valor Is Nothing Then
            Throw New ErrorSql(137, "Must declare the scalar variable """ & nombre & """.")
        End If
        Return valor
    End Function

    Private Function ArchivoBd(ByVal nombre As String) As String
        If nombre.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse nombre.Contains("..") Then
            Throw New ErrorSql(911, "Database '" & nombre & "' does not exist. Make sure that the name is entered correctly.")
        End If
        Return Path.Combine(carpeta, nombre & ".mdf")
    End Function

    ' BACKUP copies the database to the device, RESTORE the device to the database. The program
    ' writes Windows paths; the folder separators are this machine's here.
    Private Shared Sub Copiar(ByVal baseDatos As String, ByVal dispositivo As String, ByVal haciaDispositivo As Boolean)
        Dim ruta As String = dispositivo.Replace("\"c, Path.DirectorySeparatorChar)
        Try
            If haciaDispositivo Then File.Copy(baseDatos, ruta, True) Else File.Copy(ruta, baseDatos, True)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Throw New ErrorSql(3201, "Cannot open backup device '" & dispositivo & "'. Operating system error: " & ex.Message)
        End Try
    End Sub

    Private Class ErrorSql
        Inherits Exception
        Public ReadOnly Numero As Integer
        Public Sub New(ByVal numero As Integer, ByVal mensaje As String)
            MyBase.New(mensaje)
            Me.Numero = numero
        End Sub
    End Class

#End Region

    ' The tokens of one answer.
    Private Class Respuesta

        Private ReadOnly ms As New MemoryStream
        Private ReadOnly w As New BinaryWriter(ms)

        Public ReadOnly Property Bytes As Byte()
            Get
                Return ms.ToArray()
            End Get
        End Property

        Private Sub BVarchar(ByVal texto As String)
            w.Write(CByte(texto.Length))
            w.Write(Encoding.Unicode.GetBytes(texto))
        End Sub

        Public Sub Done(ByVal token As Byte, ByVal estado As Integer, ByVal filas As Long)
            w.Write(token)
            w.Write(CUShort(estado))
            w.Write(CUShort(If(token = &HFD, 0, &HE0)))
            w.Write(filas)
        End Sub

        Public Sub EnvCambio(ByVal tipo As Byte, ByVal nuevo As String, ByVal viejo As String)
            w.Write(CByte(&HE3))
            w.Write(CUShort(3 + 2 * (nuevo.Length + viejo.Length)))
            w.Write(tipo)
            BVarchar(nuevo)
            BVarchar(viejo)
        End Sub

        Public Sub EnvBinario(ByVal tipo As Byte, ByVal nuevo As Byte(), ByVal viejo As Byte())
            w.Write(CByte(&HE3))
            w.Write(CUShort(3 + nuevo.Length + viejo.Length))
            w.Write(tipo)
            w.Write(CByte(nuevo.Length))
            w.Write(nuevo)
            w.Write(CByte(viejo.Length))
            w.Write(viejo)
        End Sub

        Public Sub LoginAck()
            Dim programa As String = "Microsoft SQL Server"
            w.Write(CByte(&HAD))
            w.Write(CUShort(10 + 2 * programa.Length))
            w.Write(CByte(1))
            w.Write(New Byte() {&H74, 0, 0, 4})
            BVarchar(programa)
            w.Write(New Byte() {15, 0, 7, &HD0})
        End Sub

        Public Sub [Error](ByVal numero As Integer, ByVal clase As Byte, ByVal mensaje As String)
            Dim servidor As String = "127.0.0.1"
            w.Write(CByte(&HAA))
            w.Write(CUShort(4 + 1 + 1 + 2 + 2 * mensaje.Length + 1 + 2 * servidor.Length + 1 + 4))
            w.Write(numero)
            w.Write(CByte(1))
            w.Write(clase)
            w.Write(CUShort(mensaje.Length))
            w.Write(Encoding.Unicode.GetBytes(mensaje))
            BVarchar(servidor)
            BVarchar("")
            ' The line number is always 1, whereas SQL Server reports the batch line the error is
            ' on.
            w.Write(1)
        End Sub

        ' One nvarchar column and its rows; returns the row count.
        Public Function Tabla(ByVal columna As String, ByVal valores As IEnumerable(Of String)) As Integer
            w.Write(CByte(&H81))
            w.Write(CUShort(1))
            w.Write(0)
            w.Write(CUShort(1))
            w.Write(CByte(&HE7))
            w.Write(CUShort(512))
            w.Write(Intercalacion)
            BVarchar(columna)
            Dim n As Integer = 0
            For Each valor As String In valores
                w.Write(CByte(&HD1))
                w.Write(CUShort(valor.Length * 2))
                w.Write(Encoding.Unicode.GetBytes(valor))
                n += 1
            Next
            Return n
        End Function

    End Class

End Class
