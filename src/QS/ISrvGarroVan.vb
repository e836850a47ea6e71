' Declares a WCF service contract for a remote service that offers access checks, file download,
' package and file upload, backup completion, file listings, date retrieval and plan and contract
' checks. Each member is a request-reply operation tied to a SOAP action under tempuri.org and a
' matching Response action. A channel or proxy built from this interface sends those actions, and
' the service must expose the same ones or calls fail. The contract shares no state and imposes no
' call order.
Option Strict On
Option Explicit On


Namespace QS
    
    ''' <summary>
    ''' ConfigurationName makes endpoint configuration refer to this contract as "QS.ISrvGarroVan"
    ''' rather than by its full type name, so changing this string means changing the contract name
    ''' in configuration too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="QS.ISrvGarroVan")>  _
    Public Interface ISrvGarroVan
        
        ''' <summary>
        ''' The Action and ReplyAction strings, not the method name, decide how messages are
        ''' dispatched. Renaming the method leaves the wire unchanged, but editing either string
        ''' breaks calls unless the service changes to match. The credentials travel as plain
        ''' parameters in the message body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ValidarAcesso", ReplyAction:="http://tempuri.org/ISrvGarroVan/ValidarAcessoResponse")>  _
        Function ValidarAcesso(ByVal userName As String, ByVal password As String) As Boolean
        
        ''' <summary>
        ''' Takes one request object and returns one object, so the message shape depends on how
        ''' Peticion and ArchivoRemoto are declared.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/Descargar", ReplyAction:="http://tempuri.org/ISrvGarroVan/DescargarResponse")>  _
        Function Descargar(ByVal request As GarroVan.QS.Peticion) As GarroVan.QS.ArchivoRemoto
        
        ''' <summary>
        ''' ActualizarBrabeTia and ActualizarDisponible below take the same ArchivoBusqueda request
        ''' but return different types, and only their distinct Actions tell them apart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ActualizarBrabeTia", ReplyAction:="http://tempuri.org/ISrvGarroVan/ActualizarBrabeTiaResponse")>  _
        Function ActualizarBrabeTia(ByVal request As GarroVan.QS.ArchivoBusqueda) As GarroVan.QS.ArchivoDescarga
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ActualizarDisponible", ReplyAction:="http://tempuri.org/ISrvGarroVan/ActualizarDisponibleResponse")>  _
        Function ActualizarDisponible(ByVal request As GarroVan.QS.ArchivoBusqueda) As GarroVan.QS.DescargaDisponible
        
        ''' <summary>
        ''' IniciarConexion and IniciarConexionNuevo both return Respuesta but take different
        ''' request types. Each has its own action, so callers using either request shape are
        ''' dispatched separately.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/IniciarConexion", ReplyAction:="http://tempuri.org/ISrvGarroVan/IniciarConexionResponse")>  _
        Function IniciarConexion(ByVal request As GarroVan.QS.ContenidoRemoto) As GarroVan.QS.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/IniciarConexionNuevo", ReplyAction:="http://tempuri.org/ISrvGarroVan/IniciarConexionNuevoResponse")>  _
        Function IniciarConexionNuevo(ByVal request As GarroVan.QS.ContenidoRemotoNuevo) As GarroVan.QS.Respuesta
        
        ''' <summary>
        ''' Returns PaqueteRemotoPOS, the same type that SubirRespaldoPartesPOS accepts as its
        ''' request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/IniciarConexionPOS", ReplyAction:="http://tempuri.org/ISrvGarroVan/IniciarConexionPOSResponse")>  _
        Function IniciarConexionPOS(ByVal request As GarroVan.QS.ContenidoRemoto) As GarroVan.QS.PaqueteRemotoPOS
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/GuardarPaquete", ReplyAction:="http://tempuri.org/ISrvGarroVan/GuardarPaqueteResponse")>  _
        Function GuardarPaquete(ByVal request As GarroVan.QS.PaqueteRemoto) As GarroVan.QS.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/SubirRespaldoPartesPOS", ReplyAction:="http://tempuri.org/ISrvGarroVan/SubirRespaldoPartesPOSResponse")>  _
        Function SubirRespaldoPartesPOS(ByVal request As GarroVan.QS.PaqueteRemotoPOS) As GarroVan.QS.Respuesta
        
        ''' <summary>
        ''' Takes ContenidoRemoto, the same request type used by IniciarConexion and
        ''' IniciarConexionPOS.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/SubirArchivo", ReplyAction:="http://tempuri.org/ISrvGarroVan/SubirArchivoResponse")>  _
        Function SubirArchivo(ByVal request As GarroVan.QS.ContenidoRemoto) As GarroVan.QS.Respuesta
        
        ''' <summary>
        ''' FinalizarRespaldo, ValidarServicio and ValidarServicioNuevo each take their own request
        ''' type but share Respuesta as the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/FinalizarRespaldo", ReplyAction:="http://tempuri.org/ISrvGarroVan/FinalizarRespaldoResponse")>  _
        Function FinalizarRespaldo(ByVal request As GarroVan.QS.FinalizarRespaldoRequest) As GarroVan.QS.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ValidarServicio", ReplyAction:="http://tempuri.org/ISrvGarroVan/ValidarServicioResponse")>  _
        Function ValidarServicio(ByVal request As GarroVan.QS.ValidarServicioRequest) As GarroVan.QS.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ValidarServicioNuevo", ReplyAction:="http://tempuri.org/ISrvGarroVan/ValidarServicioNuevoResponse")>  _
        Function ValidarServicioNuevo(ByVal request As GarroVan.QS.ValidarServicioNuevoRequest) As GarroVan.QS.Respuesta
        
        ''' <summary>
        ''' The folder goes as a plain string and the reply is an array of strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ArchivosDisponibles", ReplyAction:="http://tempuri.org/ISrvGarroVan/ArchivosDisponiblesResponse")>  _
        Function ArchivosDisponibles(ByVal carpeta As String) As String()
        
        ''' <summary>
        ''' A DataSet reply carries its schema along with its rows, so callers receive a
        ''' disconnected copy that can be read without a database connection.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ListaArchivos", ReplyAction:="http://tempuri.org/ISrvGarroVan/ListaArchivosResponse")>  _
        Function ListaArchivos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Here idcontrato is a String, while ValidarPlanClienteNuevo and AsignarContrato take it
        ''' as an Integer, so callers must convert between the two.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ListaArchivosNuevo", ReplyAction:="http://tempuri.org/ISrvGarroVan/ListaArchivosNuevoResponse")>  _
        Function ListaArchivosNuevo(ByVal idcontrato As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/adm", ReplyAction:="http://tempuri.org/ISrvGarroVan/admResponse")>  _
        Function adm(ByVal usuario As String, ByVal password As String, ByVal consulta As String) As Boolean
        
        ''' <summary>
        ''' The date comes back as a string. The contract fixes no format, so any parsing depends on
        ''' what the service sends.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ObtenerFecha", ReplyAction:="http://tempuri.org/ISrvGarroVan/ObtenerFechaResponse")>  _
        Function ObtenerFecha() As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ObtenerDatos", ReplyAction:="http://tempuri.org/ISrvGarroVan/ObtenerDatosResponse")>  _
        Function ObtenerDatos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Tam is a Double, the same type as the tam parameter of the plan validation operations
        ''' below.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ObtenerSugerido", ReplyAction:="http://tempuri.org/ISrvGarroVan/ObtenerSugeridoResponse")>  _
        Function ObtenerSugerido(ByVal Tam As Double) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ValidarPlanCliente", ReplyAction:="http://tempuri.org/ISrvGarroVan/ValidarPlanClienteResponse")>  _
        Function ValidarPlanCliente(ByVal usuario As String, ByVal password As String, ByVal tam As Double) As Boolean
        
        ''' <summary>
        ''' Extends ValidarPlanCliente with a mac string and an integer contract id while keeping
        ''' its own action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/ValidarPlanClienteNuevo", ReplyAction:="http://tempuri.org/ISrvGarroVan/ValidarPlanClienteNuevoResponse")>  _
        Function ValidarPlanClienteNuevo(ByVal usuario As String, ByVal password As String, ByVal mac As String, ByVal idcontrato As Integer, ByVal tam As Double) As Boolean
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/GetContratos", ReplyAction:="http://tempuri.org/ISrvGarroVan/GetContratosResponse")>  _
        Function GetContratos(ByVal usuario As String, ByVal password As String, ByVal mac As String) As System.Data.DataSet
        
        ''' <summary>
        ''' The password parameter is named pass here. Parameter names become element names in the
        ''' message, so renaming one changes the wire format even though the VB call looks the same.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISrvGarroVan/AsignarContrato", ReplyAction:="http://tempuri.org/ISrvGarroVan/AsignarContratoResponse")>  _
        Function AsignarContrato(ByVal usuario As String, ByVal pass As String, ByVal idcontrato As Integer, ByVal mac As String) As Boolean
    End Interface
    
End Namespace
