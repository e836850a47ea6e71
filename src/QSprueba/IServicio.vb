Option Strict On
Option Explicit On


Namespace QSprueba
    
    ''' <summary>
    ''' Peticion, ArchivoRemoto, ContenidoRemoto and Respuesta in this namespace are separate types
    ''' from the ones of the same name in QS. An instance of one cannot be passed to the other
    ''' contract's methods without copying its fields across.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="QSprueba.IServicio")>  _
    Public Interface IServicio
        
        ''' <summary>
        ''' Each Action and ReplyAction must match the service's own contract, because WCF hands an
        ''' incoming message to the operation whose Action it carries. If one changes on one side
        ''' only, the other side has no operation for that message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/Descargar", ReplyAction:="http://tempuri.org/IServicio/DescargarResponse")>  _
        Function Descargar(ByVal request As GarroVan.QSprueba.Peticion) As GarroVan.QSprueba.ArchivoRemoto
        
        ''' <summary>
        ''' Subir and SubirN take and return the same types. On the wire they differ only in their
        ''' Action, so any difference in how they are handled lies with the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/Subir", ReplyAction:="http://tempuri.org/IServicio/SubirResponse")>  _
        Function Subir(ByVal request As GarroVan.QSprueba.ArchivoRemoto) As GarroVan.QSprueba.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/SubirN", ReplyAction:="http://tempuri.org/IServicio/SubirNResponse")>  _
        Function SubirN(ByVal request As GarroVan.QSprueba.ArchivoRemoto) As GarroVan.QSprueba.Respuesta
        
        ''' <summary>
        ''' IniciarConexion and SubirRespaldoPartes take a ContenidoRemoto, while Descargar, Subir
        ''' and SubirN use ArchivoRemoto. These are the QSprueba classes, so values built for the QS
        ''' contract have to be copied field by field first.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/IniciarConexion", ReplyAction:="http://tempuri.org/IServicio/IniciarConexionResponse")>  _
        Function IniciarConexion(ByVal request As GarroVan.QSprueba.ContenidoRemoto) As GarroVan.QSprueba.Respuesta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/SubirRespaldoPartes", ReplyAction:="http://tempuri.org/IServicio/SubirRespaldoPartesResponse")>  _
        Function SubirRespaldoPartes(ByVal request As GarroVan.QSprueba.ContenidoRemoto) As GarroVan.QSprueba.Respuesta
        
        ''' <summary>
        ''' SubirXML is the only operation here that takes an ArchivoXml.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/SubirXML", ReplyAction:="http://tempuri.org/IServicio/SubirXMLResponse")>  _
        Function SubirXML(ByVal request As GarroVan.QSprueba.ArchivoXml) As GarroVan.QSprueba.Respuesta
        
        ''' <summary>
        ''' This operation and the ones after it take plain arguments rather than a message type.
        ''' WCF wraps such arguments under their parameter names, so renaming a parameter changes
        ''' the message and breaks its match with the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/ArchivosDisponibles", ReplyAction:="http://tempuri.org/IServicio/ArchivosDisponiblesResponse")>  _
        Function ArchivosDisponibles(ByVal carpeta As String) As String()
        
        ''' <summary>
        ''' A DataSet travels with its schema inline, so the client gets its tables and columns back
        ''' without a separate data contract for them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/ListaArchivos", ReplyAction:="http://tempuri.org/IServicio/ListaArchivosResponse")>  _
        Function ListaArchivos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/adm", ReplyAction:="http://tempuri.org/IServicio/admResponse")>  _
        Function adm(ByVal usuario As String, ByVal password As String, ByVal consulta As String) As Boolean
        
        ''' <summary>
        ''' The date arrives as text rather than a DateTime, so the caller has to parse it in
        ''' whatever format the service writes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicio/ObtenerFecha", ReplyAction:="http://tempuri.org/IServicio/ObtenerFechaResponse")>  _
        Function ObtenerFecha() As String
    End Interface
    
End Namespace
