' Stand-in for the online backup service, the maker's server, which can't be had here. It hosts
' QS.ISrvGarroVan over net.tcp on 127.0.0.1 with the binding that Respaldo.CrearServicio uses.
' Accounts, contracts and plans are read from CARPETA/datos.xml; uploaded files are stored in
' CARPETA/archivos/CONTRATO/BASE/, listed in upload order in CARPETA/archivos/CONTRATO/lista.txt.
' A backup larger than the contract's plan (LimiteMB) is refused as its packets pass the limit.
' The plan and expiry checks are the service's billing: every account is unpaid, and only a test's
' own in-process call to MarcarPagada sets one paid. The operations the program never calls throw
' NotSupportedException.
Imports System.Globalization
Imports System.ServiceModel

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.PerSession, IncludeExceptionDetailInFaults:=True)>
Public Class Servicio
    Implements ISrvGarroVan

    Private Shared carpeta As String
    Private Shared ReadOnly cerrojo As New Object
    Private Shared ReadOnly pagadas As New HashSet(Of String)

    ' The upload of this session.
    Private usuarioSesion As String
    Private rutaParte As String
    Private rutaFinal As String
    Private entradaLista As String
    Private totalBytes As Long
    Private limiteBytes As Double

#Region "Host"

    Public Shared Function Iniciar(ByVal puerto As Integer, ByVal carpetaDatos As String) As ServiceHost
        carpeta = carpetaDatos
        Directory.CreateDirectory(Path.Combine(carpeta, "archivos"))
        Dim host As New ServiceHost(GetType(Servicio), New Uri("net.tcp://127.0.0.1:" & puerto & "/"))
        host.AddServiceEndpoint(GetType(ISrvGarroVan), Enlace(), "SrvGarroVan")
        host.Open()
        Return host
    End Function

    ' The binding of Respaldo.CrearServicio; the service reads packets of up to 10 MB.
    Private Shared Function Enlace() As NetTcpBinding
        Dim b As New NetTcpBinding(SecurityMode.None)
        b.MaxBufferPoolSize = 10485760
        b.MaxBufferSize = 10485760
        b.MaxReceivedMessageSize = 10485760
        b.MaxConnections = 10
        b.PortSharingEnabled = False
        b.TransactionFlow = False
        b.SendTimeout = New TimeSpan(4, 0, 0)
        b.ReceiveTimeout = New TimeSpan(4, 0, 0)
        b.ReaderQuotas = Xml.XmlDictionaryReaderQuotas.Max
        Return b
    End Function

    ''' <summary>
    ''' Sets an account paid for this process only: for tests, never reachable from outside.
    ''' </summary>
    Public Shared Sub MarcarPagada(ByVal usuario As String)
        SyncLock cerrojo
            pagadas.Add(usuario)
        End SyncLock
    End Sub

    Private Shared Function Pagada(ByVal usuario As String) As Boolean
        SyncLock cerrojo
            Return usuario IsNot Nothing AndAlso pagadas.Contains(usuario)
        End SyncLock
    End Function

#End Region

#Region "Datos"

    Private Shared ReadOnly Property RutaDatos As String
        Get
            Return Path.Combine(carpeta, "datos.xml")
        End Get
    End Property

    Private Shared Function Leer() As XElement
        SyncLock cerrojo
            Return XElement.Load(RutaDatos)
        End SyncLock
    End Function

    Private Shared Function Cuenta(ByVal datos As XElement, ByVal usuario As String) As XElement
        Return datos.Elements("Cuenta").FirstOrDefault(Function(c) CStr(c.@Usuario) = usuario)
    End Function

    Private Shared Function Contratos(ByVal datos As XElement, ByVal usuario As String) As IEnumerable(Of XElement)
        Return datos.Elements("Contrato").Where(Function(c) CStr(c.@Usuario) = usuario)
    End Function

    Private Shared Function Limite(ByVal datos As XElement, ByVal contrato As XElement) As Double
        Dim plan = datos.Elements("Plan").FirstOrDefault(Function(p) CStr(p.@Nombre) = CStr(contrato.@Plan))
        Return If(plan Is Nothing, 0, Double.Parse(plan.@LimiteMB, CultureInfo.InvariantCulture))
    End Function

    Private Shared Function Tabla(ByVal nombre As String, ParamArray columnas As String()) As DataTable
        Dim t As New DataTable(nombre)
        For Each c As String In columnas
            t.Columns.Add(c)
        Next
        Return t
    End Function

    ' The last part of a name that the program may send as a Windows path.
    Private Shared Function NombreWindows(ByVal nombre As String) As String
        Return nombre.Substring(nombre.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Function

    Private Shared Function CarpetaContrato(ByVal idContrato As String) As String
        Return Path.Combine(carpeta, "archivos", CInt(idContrato).ToString(CultureInfo.InvariantCulture))
    End Function

#End Region

#Region "Cuenta y contratos"

    Public Function ObtenerFecha() As String Implements ISrvGarroVan.ObtenerFecha
        Return DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Public Function ObtenerSugerido(ByVal Tam As Double) As String Implements ISrvGarroVan.ObtenerSugerido
        Dim plan = Leer().Elements("Plan").Where(Function(p) Double.Parse(p.@LimiteMB, CultureInfo.InvariantCulture) >= Tam).OrderBy(Function(p) Double.Parse(p.@LimiteMB, CultureInfo.InvariantCulture)).FirstOrDefault()
        Return If(plan Is Nothing, "", CStr(plan.@Nombre))
    End Function

    Public Function ObtenerDatos(ByVal usuario As String, ByVal password As String) As DataSet Implements ISrvGarroVan.ObtenerDatos
        Dim ds As New DataSet
        Dim t = Tabla("Datos", "email")
        Dim c = Cuenta(Leer(), usuario)
        If c IsNot Nothing AndAlso CStr(c.@Password) = password Then t.Rows.Add(CStr(c.@Email))
        ds.Tables.Add(t)
        Return ds
    End Function

    ' The password comes encrypted with the program's key, which this stand-in does not hold: the
    ' user alone is checked.
    Public Function GetContratos(ByVal usuario As String, ByVal password As String, ByVal mac As String) As DataSet Implements ISrvGarroVan.GetContratos
        Dim ds As New DataSet
        Dim t As New DataTable("Datos")
        t.Columns.Add("IDPlanContratado", GetType(Integer))
        t.Columns.Add("Descripcion")
        t.Columns.Add("MacID")
        For Each c In Contratos(Leer(), usuario)
            t.Rows.Add(CInt(c.@IDPlanContratado), CStr(c.@Descripcion), CStr(c.@MacID))
        Next
        ds.Tables.Add(t)
        Return ds
    End Function

    Public Function AsignarContrato(ByVal usuario As String, ByVal pass As String, ByVal idcontrato As Integer, ByVal mac As String) As Boolean Implements ISrvGarroVan.AsignarContrato
        SyncLock cerrojo
            Dim datos = Leer()
            Dim c = Contratos(datos, usuario).FirstOrDefault(Function(x) CInt(x.@IDPlanContratado) = idcontrato)
            If c Is Nothing Then Return False
            c.@MacID = mac
            datos.Save(RutaDatos)
            Return True
        End SyncLock
    End Function

    ' True is the caller's "refused".
    Public Function ValidarPlanClienteNuevo(ByVal usuario As String, ByVal password As String, ByVal mac As String, ByVal idcontrato As Integer, ByVal tam As Double) As Boolean Implements ISrvGarroVan.ValidarPlanClienteNuevo
        If Not Pagada(usuario) Then Return True
        Dim datos = Leer()
        Dim c = Contratos(datos, usuario).FirstOrDefault(Function(x) CInt(x.@IDPlanContratado) = idcontrato)
        If c Is Nothing Then Return True
        If CStr(c.@MacID) <> "" AndAlso CStr(c.@MacID) <> mac Then Return True
        Return Limite(datos, c) < tam
    End Function

    Public Function ValidarServicioNuevo(ByVal request As ValidarServicioNuevoRequest) As Respuesta Implements ISrvGarroVan.ValidarServicioNuevo
        If Pagada(usuarioSesion) Then Return New Respuesta(0, 0, "")
        Return New Respuesta(1, 0, "Su servicio de respaldo en línea no está pagado. Renueve su plan para seguir respaldando.")
    End Function

    Public Function ValidarAcesso(ByVal userName As String, ByVal password As String) As Boolean Implements ISrvGarroVan.ValidarAcesso
        Return False
    End Function

#End Region

#Region "Subida"

    Public Function IniciarConexionNuevo(ByVal request As ContenidoRemotoNuevo) As Respuesta Implements ISrvGarroVan.IniciarConexionNuevo
        Dim datos = Leer()
        If Cuenta(datos, request.Usuario) Is Nothing Then Return New Respuesta(1, 0, "Usuario desconocido")
        Dim contrato = Contratos(datos, request.Usuario).FirstOrDefault(Function(c) CStr(c.@IDPlanContratado) = request.IDContrato)
        If contrato Is Nothing Then Return New Respuesta(1, 0, "El contrato no es de esta cuenta")
        usuarioSesion = request.Usuario
        limiteBytes = Limite(datos, contrato) * 1048576
        Dim nombre As String = NombreWindows(request.Nombre)
        Dim base As String = NombreWindows(request.NomBD)
        Dim carpetaBase = Path.Combine(CarpetaContrato(request.IDContrato), base)
        Directory.CreateDirectory(carpetaBase)
        rutaFinal = Path.Combine(carpetaBase, nombre)
        rutaParte = rutaFinal & ".parte"
        entradaLista = base & vbTab & nombre
        totalBytes = Long.Parse(request.TamañoArchivo, CultureInfo.InvariantCulture)
        Dim recibidos As Long = If(File.Exists(rutaParte), New FileInfo(rutaParte).Length, 0)
        Return New Respuesta(0, recibidos, "")
    End Function

    Public Function GuardarPaquete(ByVal request As PaqueteRemoto) As Respuesta Implements ISrvGarroVan.GuardarPaquete
        If rutaParte Is Nothing Then Return New Respuesta(1, 0, "No hay una subida iniciada")
        Using fs As New FileStream(rutaParte, FileMode.Append)
            If request.Contenido IsNot Nothing Then fs.Write(request.Contenido, 0, request.Contenido.Length)
        End Using
        Dim recibidos As Long = New FileInfo(rutaParte).Length
        If recibidos > limiteBytes Then
            File.Delete(rutaParte)
            rutaParte = Nothing
            Return New Respuesta(1, recibidos, "El respaldo no cabe en el plan del contrato")
        End If
        If recibidos < totalBytes Then Return New Respuesta(0, recibidos, "")
        SyncLock cerrojo
            File.Delete(rutaFinal)
            File.Move(rutaParte, rutaFinal)
            File.AppendAllText(Path.Combine(Path.GetDirectoryName(Path.GetDirectoryName(rutaFinal)), "lista.txt"), entradaLista & vbLf)
        End SyncLock
        rutaParte = Nothing
        Return New Respuesta(0, recibidos, "Completo")
    End Function

    Public Function FinalizarRespaldo(ByVal request As FinalizarRespaldoRequest) As Respuesta Implements ISrvGarroVan.FinalizarRespaldo
        rutaParte = Nothing
        Return New Respuesta(0, 0, "")
    End Function

    ' The speed test: the megabyte is taken and dropped.
    Public Function SubirArchivo(ByVal request As ContenidoRemoto) As Respuesta Implements ISrvGarroVan.SubirArchivo
        Return New Respuesta(0, 0, "")
    End Function

#End Region

#Region "Respaldos guardados"

    Public Function ListaArchivosNuevo(ByVal idcontrato As String) As DataSet Implements ISrvGarroVan.ListaArchivosNuevo
        Dim ds As New DataSet
        Dim lista = Path.Combine(CarpetaContrato(idcontrato), "lista.txt")
        If Not File.Exists(lista) Then Return ds
        For Each linea As String In File.ReadAllLines(lista)
            Dim partes = linea.Split(ControlChars.Tab)
            If Not ds.Tables.Contains(partes(0)) Then ds.Tables.Add(Tabla(partes(0), "Archivo"))
            ds.Tables(partes(0)).Rows.Add(partes(1))
        Next
        Return ds
    End Function

    Public Function Descargar(ByVal request As Peticion) As ArchivoRemoto Implements ISrvGarroVan.Descargar
        For Each c In Contratos(Leer(), request.Usuario)
            Dim ruta = Path.Combine(CarpetaContrato(c.@IDPlanContratado), NombreWindows(request.NomBD), NombreWindows(request.Nombre))
            If File.Exists(ruta) Then
                Return New ArchivoRemoto With {.Nombre = Path.GetFileName(ruta), .NomBD = request.NomBD, .Archivo = New MemoryStream(File.ReadAllBytes(ruta))}
            End If
        Next
        Throw New FaultException("No existe el respaldo " & request.Nombre)
    End Function

#End Region

#Region "Sin uso en el programa"

    Public Function ActualizarBrabeTia(ByVal request As ArchivoBusqueda) As ArchivoDescarga Implements ISrvGarroVan.ActualizarBrabeTia
        Throw New NotSupportedException()
    End Function

    Public Function ActualizarDisponible(ByVal request As ArchivoBusqueda) As DescargaDisponible Implements ISrvGarroVan.ActualizarDisponible
        Throw New NotSupportedException()
    End Function

    Public Function IniciarConexion(ByVal request As ContenidoRemoto) As Respuesta Implements ISrvGarroVan.IniciarConexion
        Throw New NotSupportedException()
    End Function

    Public Function IniciarConexionPOS(ByVal request As ContenidoRemoto) As PaqueteRemotoPOS Implements ISrvGarroVan.IniciarConexionPOS
        Throw New NotSupportedException()
    End Function

    Public Function SubirRespaldoPartesPOS(ByVal request As PaqueteRemotoPOS) As Respuesta Implements ISrvGarroVan.SubirRespaldoPartesPOS
        Throw New NotSupportedException()
    End Function

    Public Function ValidarServicio(ByVal request As ValidarServicioRequest) As Respuesta Implements ISrvGarroVan.ValidarServicio
        Throw New NotSupportedException()
    End Function

    Public Function ArchivosDisponibles(ByVal carpeta As String) As String() Implements ISrvGarroVan.ArchivosDisponibles
        Throw New NotSupportedException()
    End Function

    Public Function ListaArchivos(ByVal usuario As String, ByVal password As String) As DataSet Implements ISrvGarroVan.ListaArchivos
        Throw New NotSupportedException()
    End Function

    Public Function adm(ByVal usuario As String, ByVal password As String, ByVal consulta As String) As Boolean Implements ISrvGarroVan.adm
        Throw New NotSupportedException()
    End Function

    Public Function ValidarPlanCliente(ByVal usuario As String, ByVal password As String, ByVal tam As Double) As Boolean Implements ISrvGarroVan.ValidarPlanCliente
        Throw New NotSupportedException()
    End Function

#End Region

End Class
