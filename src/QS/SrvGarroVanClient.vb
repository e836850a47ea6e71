' A client proxy for the ISrvGarroVan contract, built on ClientBase(Of ISrvGarroVan). Each
' contract method forwards to MyBase.Channel, which sends the call to the endpoint chosen at
' construction and blocks until the reply arrives. Most operations use request and reply objects,
' so they have two entry points. One takes the request object directly, implements the interface
' and is hidden from IntelliSense. A flattened overload copies loose arguments into a new request
' object, calls the first through the interface, then copies reply fields back into ByRef
' parameters and returns one reply field. The class holds no fields of its own; the only shared
' state is the channel kept by ClientBase.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace QS
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class SrvGarroVanClient
        Inherits System.ServiceModel.ClientBase(Of ISrvGarroVan)
        Implements ISrvGarroVan
        
        ''' <summary>
        ''' Client for the ISrvGarroVan contract. The parameterless constructor reads the
        ''' endpoint from the application configuration and fails if that configuration holds more
        ''' than one endpoint for this contract; pass endpointConfigurationName to pick one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the channel from the named endpoint element in the application configuration,
        ''' which avoids the ambiguity the parameterless form fails on.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration element for binding and behaviour, but remoteAddress
        ''' replaces the address written in that element.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file at all: the binding and address supplied in code fully
        ''' define the channel.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The credentials go to the service as given, and the Boolean is whatever the service
        ''' answers; the client performs no check of its own.
        ''' </summary>
        Public Function ValidarAcesso(ByVal userName As String, ByVal password As String) As Boolean Implements ISrvGarroVan.ValidarAcesso
            Return MyBase.Channel.ValidarAcesso(userName, password)
        End Function
        
        ''' <summary>
        ''' Advanced keeps this request-object form out of default IntelliSense lists, so callers
        ''' normally see the flattened overload below. This form is the one that satisfies the
        ''' interface, and every flattened overload reaches the channel through it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Descargar(ByVal request As Peticion) As ArchivoRemoto Implements ISrvGarroVan.Descargar
            Return MyBase.Channel.Descargar(request)
        End Function
        
        ''' <summary>
        ''' Contraseña, NomBD, Usuario and Nombre are sent and then overwritten with the reply's
        ''' values, so they act as in/out. The remaining ByRef parameters are out only, and their
        ''' incoming values are ignored. The function value is the reply's Correo, not a status
        ''' code. Archivo receives the reply's Stream, while contenido receives its byte array.
        ''' </summary>
        Public Function Descargar(ByRef Contraseña As String, ByRef NomBD As String, ByRef Usuario As String, ByRef Nombre As String, <System.Runtime.InteropServices.OutAttribute()> ByRef FechaInicio As String, <System.Runtime.InteropServices.OutAttribute()> ByRef FechaResp As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Serv As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef Tamaño As String, <System.Runtime.InteropServices.OutAttribute()> ByRef TamañoComp As Double, <System.Runtime.InteropServices.OutAttribute()> ByRef TamañoOrig As Double, <System.Runtime.InteropServices.OutAttribute()> ByRef Tipo As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Token As String, <System.Runtime.InteropServices.OutAttribute()> ByRef ZonaHor As String, <System.Runtime.InteropServices.OutAttribute()> ByRef contenido() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef Archivo As System.IO.Stream) As String
            Dim inValue As Peticion = New Peticion()
            inValue.Contraseña = Contraseña
            inValue.NomBD = NomBD
            inValue.Usuario = Usuario
            inValue.Nombre = Nombre
            ' The cast to ISrvGarroVan routes the call to the Implements method above, so both
            ' overloads share one path to the channel. If the call throws, none of the ByRef
            ' parameters has been assigned yet.
            Dim retVal As ArchivoRemoto = CType(Me,ISrvGarroVan).Descargar(inValue)
            ' Every reply field is written back, including the four that were sent, so the
            ' caller's variables end up holding what the service returned even when it differs
            ' from what was passed.
            Contraseña = retVal.Contraseña
            FechaInicio = retVal.FechaInicio
            FechaResp = retVal.FechaResp
            NomBD = retVal.NomBD
            Nombre = retVal.Nombre
            Serv = retVal.Serv
            Tamaño = retVal.Tamaño
            TamañoComp = retVal.TamañoComp
            TamañoOrig = retVal.TamañoOrig
            Tipo = retVal.Tipo
            Token = retVal.Token
            Usuario = retVal.Usuario
            ZonaHor = retVal.ZonaHor
            contenido = retVal.contenido
            Archivo = retVal.Archivo
            Return retVal.Correo
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ActualizarBrabeTia(ByVal request As ArchivoBusqueda) As ArchivoDescarga Implements ISrvGarroVan.ActualizarBrabeTia
            Return MyBase.Channel.ActualizarBrabeTia(request)
        End Function
        
        ''' <summary>
        ''' Nombre and Version are sent and then replaced by the reply's values. Archivo receives
        ''' the reply's Stream. The returned string is the reply's ErrDescarga, not file content.
        ''' </summary>
        Public Function ActualizarBrabeTia(ByRef Nombre As String, ByRef Version As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Archivo As System.IO.Stream) As String
            Dim inValue As ArchivoBusqueda = New ArchivoBusqueda()
            inValue.Nombre = Nombre
            inValue.Version = Version
            Dim retVal As ArchivoDescarga = CType(Me,ISrvGarroVan).ActualizarBrabeTia(inValue)
            Nombre = retVal.Nombre
            Version = retVal.Version
            Archivo = retVal.Archivo
            Return retVal.ErrDescarga
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ActualizarDisponible(ByVal request As ArchivoBusqueda) As DescargaDisponible Implements ISrvGarroVan.ActualizarDisponible
            Return MyBase.Channel.ActualizarDisponible(request)
        End Function
        
        ''' <summary>
        ''' Only Version is in/out here, because Nombre is ByVal and keeps the caller's value. For
        ''' example, a caller passes Version "1.0" and the reply carries Version "1.2", Disponible
        ''' True and Urgente False. Afterwards the caller's Version reads "1.2", Urgente is False
        ''' and the function returns True.
        ''' </summary>
        Public Function ActualizarDisponible(ByVal Nombre As String, ByRef Version As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Urgente As Boolean) As Boolean
            Dim inValue As ArchivoBusqueda = New ArchivoBusqueda()
            inValue.Nombre = Nombre
            inValue.Version = Version
            Dim retVal As DescargaDisponible = CType(Me,ISrvGarroVan).ActualizarDisponible(inValue)
            Urgente = retVal.Urgente
            Version = retVal.Version
            Return retVal.Disponible
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IniciarConexion(ByVal request As ContenidoRemoto) As Respuesta Implements ISrvGarroVan.IniciarConexion
            Return MyBase.Channel.IniciarConexion(request)
        End Function
        
        ''' <summary>
        ''' All fifteen inputs are ByVal and copied one-to-one into a new ContenidoRemoto. From the
        ''' Respuesta reply, NoPaq and Descripcion come back through out parameters and Err is the
        ''' function value. Here Archivo is a byte array sent to the service, unlike the Stream that
        ''' Descargar returns.
        ''' </summary>
        Public Function IniciarConexion(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As ContenidoRemoto = New ContenidoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            inValue.TamañoArchivo = TamañoArchivo
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.Archivo = Archivo
            ' The interface cast sends the call through the request-object IniciarConexion above
            ' rather than straight to the channel.
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).IniciarConexion(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IniciarConexionNuevo(ByVal request As ContenidoRemotoNuevo) As Respuesta Implements ISrvGarroVan.IniciarConexionNuevo
            Return MyBase.Channel.IniciarConexionNuevo(request)
        End Function
        
        ''' <summary>
        ''' Mirrors IniciarConexion with one extra input, IDContrato, and so builds a
        ''' ContenidoRemotoNuevo instead of a ContenidoRemoto. The reply is mapped back in the same
        ''' way: NoPaq, Descripcion, and Err as the return value.
        ''' </summary>
        Public Function IniciarConexionNuevo(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal IDContrato As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As ContenidoRemotoNuevo = New ContenidoRemotoNuevo()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.IDContrato = IDContrato
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            inValue.TamañoArchivo = TamañoArchivo
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.Archivo = Archivo
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).IniciarConexionNuevo(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IniciarConexionPOS(ByVal request As ContenidoRemoto) As PaqueteRemotoPOS Implements ISrvGarroVan.IniciarConexionPOS
            Return MyBase.Channel.IniciarConexionPOS(request)
        End Function
        
        ''' <summary>
        ''' Sends the same ContenidoRemoto fields as IniciarConexion but gets a PaqueteRemotoPOS
        ''' back. The function value is that reply's Contenido bytes, and Err arrives as an out
        ''' parameter instead. NoPaq is a Double here, not a Long. TamanoArchivo (Long, reply) and
        ''' TamañoArchivo (String, request) are separate fields despite the similar names.
        ''' </summary>
        Public Function IniciarConexionPOS(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String, <System.Runtime.InteropServices.OutAttribute()> ByRef DestinoArchivo As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Err As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Double, <System.Runtime.InteropServices.OutAttribute()> ByRef TamanoArchivo As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef tamaniototal As Integer) As Byte()
            Dim inValue As ContenidoRemoto = New ContenidoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            inValue.TamañoArchivo = TamañoArchivo
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.Archivo = Archivo
            ' Six reply fields are copied to out parameters below; Contenido is the only one
            ' returned directly.
            Dim retVal As PaqueteRemotoPOS = CType(Me,ISrvGarroVan).IniciarConexionPOS(inValue)
            Descripcion = retVal.Descripcion
            DestinoArchivo = retVal.DestinoArchivo
            Err = retVal.Err
            NoPaq = retVal.NoPaq
            TamanoArchivo = retVal.TamanoArchivo
            tamaniototal = retVal.tamaniototal
            Return retVal.Contenido
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GuardarPaquete(ByVal request As PaqueteRemoto) As Respuesta Implements ISrvGarroVan.GuardarPaquete
            Return MyBase.Channel.GuardarPaquete(request)
        End Function
        
        ''' <summary>
        ''' Only Contenido is placed on the PaqueteRemoto; the reply is unpacked the same way as
        ''' IniciarConexion's.
        ''' </summary>
        Public Function GuardarPaquete(ByVal Contenido() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As PaqueteRemoto = New PaqueteRemoto()
            inValue.Contenido = Contenido
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).GuardarPaquete(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubirRespaldoPartesPOS(ByVal request As PaqueteRemotoPOS) As Respuesta Implements ISrvGarroVan.SubirRespaldoPartesPOS
            Return MyBase.Channel.SubirRespaldoPartesPOS(request)
        End Function
        
        ''' <summary>
        ''' The parameters match the PaqueteRemotoPOS fields that IniciarConexionPOS hands back, so
        ''' its outputs can be passed straight in. Descripcion and Err are in/out: they are sent,
        ''' then overwritten from the Respuesta. The return value is the reply's NoPaq, not Err,
        ''' which only comes back through the ByRef parameter.
        ''' </summary>
        Public Function SubirRespaldoPartesPOS(ByVal Contenido() As Byte, ByRef Descripcion As String, ByVal DestinoArchivo As String, ByRef Err As Integer, ByVal NoPaq As Double, ByVal TamanoArchivo As Long, ByVal tamaniototal As Integer) As Long
            Dim inValue As PaqueteRemotoPOS = New PaqueteRemotoPOS()
            inValue.Contenido = Contenido
            inValue.Descripcion = Descripcion
            inValue.DestinoArchivo = DestinoArchivo
            inValue.Err = Err
            inValue.NoPaq = NoPaq
            inValue.TamanoArchivo = TamanoArchivo
            inValue.tamaniototal = tamaniototal
            ' Err and Descripcion are reassigned only after this call returns, so on an exception
            ' they still hold the caller's values.
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).SubirRespaldoPartesPOS(inValue)
            Err = retVal.Err
            Descripcion = retVal.Descripcion
            Return retVal.NoPaq
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubirArchivo(ByVal request As ContenidoRemoto) As Respuesta Implements ISrvGarroVan.SubirArchivo
            Return MyBase.Channel.SubirArchivo(request)
        End Function
        
        ''' <summary>
        ''' Same shape and mapping as IniciarConexion: fifteen ByVal inputs go into a
        ''' ContenidoRemoto, NoPaq and Descripcion come back as outputs, and Err is returned.
        ''' </summary>
        Public Function SubirArchivo(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As ContenidoRemoto = New ContenidoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            inValue.TamañoArchivo = TamañoArchivo
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.Archivo = Archivo
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).SubirArchivo(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function FinalizarRespaldo(ByVal request As FinalizarRespaldoRequest) As Respuesta Implements ISrvGarroVan.FinalizarRespaldo
            Return MyBase.Channel.FinalizarRespaldo(request)
        End Function
        
        ''' <summary>
        ''' Nothing is set on the request before sending, so the caller supplies no data; only the
        ''' reply's NoPaq, Descripcion and Err reach the caller.
        ''' </summary>
        Public Function FinalizarRespaldo(<System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As FinalizarRespaldoRequest = New FinalizarRespaldoRequest()
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).FinalizarRespaldo(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ValidarServicio(ByVal request As ValidarServicioRequest) As Respuesta Implements ISrvGarroVan.ValidarServicio
            Return MyBase.Channel.ValidarServicio(request)
        End Function
        
        ''' <summary>
        ''' Follows the FinalizarRespaldo pattern: a new request with nothing assigned, and reply
        ''' fields mapped to NoPaq, Descripcion and the Integer return.
        ''' </summary>
        Public Function ValidarServicio(<System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As ValidarServicioRequest = New ValidarServicioRequest()
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).ValidarServicio(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ValidarServicioNuevo(ByVal request As ValidarServicioNuevoRequest) As Respuesta Implements ISrvGarroVan.ValidarServicioNuevo
            Return MyBase.Channel.ValidarServicioNuevo(request)
        End Function
        
        ''' <summary>
        ''' Same as ValidarServicio but sends a ValidarServicioNuevoRequest; the reply is unpacked
        ''' identically.
        ''' </summary>
        Public Function ValidarServicioNuevo(<System.Runtime.InteropServices.OutAttribute()> ByRef NoPaq As Long, <System.Runtime.InteropServices.OutAttribute()> ByRef Descripcion As String) As Integer
            Dim inValue As ValidarServicioNuevoRequest = New ValidarServicioNuevoRequest()
            Dim retVal As Respuesta = CType(Me,ISrvGarroVan).ValidarServicioNuevo(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.Err
        End Function
        
        ''' <summary>
        ''' From here on, operations take plain parameters, so each has a single method that passes
        ''' its arguments to the channel and returns the result unchanged.
        ''' </summary>
        Public Function ArchivosDisponibles(ByVal carpeta As String) As String() Implements ISrvGarroVan.ArchivosDisponibles
            Return MyBase.Channel.ArchivosDisponibles(carpeta)
        End Function
        
        ''' <summary>
        ''' The DataSet is built from the service's reply, so its tables and columns are whatever
        ''' the service sends.
        ''' </summary>
        Public Function ListaArchivos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet Implements ISrvGarroVan.ListaArchivos
            Return MyBase.Channel.ListaArchivos(usuario, password)
        End Function
        
        ''' <summary>
        ''' Only the contract id is sent here, with no user name or password. The id travels as a
        ''' String, whereas ValidarPlanClienteNuevo and AsignarContrato take it as an Integer.
        ''' </summary>
        Public Function ListaArchivosNuevo(ByVal idcontrato As String) As System.Data.DataSet Implements ISrvGarroVan.ListaArchivosNuevo
            Return MyBase.Channel.ListaArchivosNuevo(idcontrato)
        End Function
        
        ''' <summary>
        ''' Three strings go to the service unchanged, and the Boolean is the service's answer.
        ''' </summary>
        Public Function adm(ByVal usuario As String, ByVal password As String, ByVal consulta As String) As Boolean Implements ISrvGarroVan.adm
            Return MyBase.Channel.adm(usuario, password, consulta)
        End Function
        
        ''' <summary>
        ''' Takes no arguments; the date comes back as a string in whatever format the service
        ''' produces, so callers that parse it depend on that format.
        ''' </summary>
        Public Function ObtenerFecha() As String Implements ISrvGarroVan.ObtenerFecha
            Return MyBase.Channel.ObtenerFecha
        End Function
        
        Public Function ObtenerDatos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet Implements ISrvGarroVan.ObtenerDatos
            Return MyBase.Channel.ObtenerDatos(usuario, password)
        End Function
        
        ''' <summary>
        ''' Sends only a size as a Double and returns the service's string unchanged.
        ''' </summary>
        Public Function ObtenerSugerido(ByVal Tam As Double) As String Implements ISrvGarroVan.ObtenerSugerido
            Return MyBase.Channel.ObtenerSugerido(Tam)
        End Function
        
        ''' <summary>
        ''' The tam value is forwarded with the credentials, and the Boolean is the service's
        ''' verdict; the client compares nothing itself.
        ''' </summary>
        Public Function ValidarPlanCliente(ByVal usuario As String, ByVal password As String, ByVal tam As Double) As Boolean Implements ISrvGarroVan.ValidarPlanCliente
            Return MyBase.Channel.ValidarPlanCliente(usuario, password, tam)
        End Function
        
        ''' <summary>
        ''' Extends ValidarPlanCliente with mac and an Integer idcontrato. Arguments are forwarded
        ''' in the order usuario, password, mac, idcontrato, tam, which must match the contract's
        ''' parameter order.
        ''' </summary>
        Public Function ValidarPlanClienteNuevo(ByVal usuario As String, ByVal password As String, ByVal mac As String, ByVal idcontrato As Integer, ByVal tam As Double) As Boolean Implements ISrvGarroVan.ValidarPlanClienteNuevo
            Return MyBase.Channel.ValidarPlanClienteNuevo(usuario, password, mac, idcontrato, tam)
        End Function
        
        ''' <summary>
        ''' Takes the same credentials as ObtenerDatos plus mac and returns the service's DataSet as
        ''' received.
        ''' </summary>
        Public Function GetContratos(ByVal usuario As String, ByVal password As String, ByVal mac As String) As System.Data.DataSet Implements ISrvGarroVan.GetContratos
            Return MyBase.Channel.GetContratos(usuario, password, mac)
        End Function
        
        ''' <summary>
        ''' The password parameter is named pass here, unlike the other methods. Arguments are
        ''' forwarded in the order usuario, pass, idcontrato, mac, which differs from
        ''' ValidarPlanClienteNuevo's order, where mac precedes idcontrato.
        ''' </summary>
        Public Function AsignarContrato(ByVal usuario As String, ByVal pass As String, ByVal idcontrato As Integer, ByVal mac As String) As Boolean Implements ISrvGarroVan.AsignarContrato
            Return MyBase.Channel.AsignarContrato(usuario, pass, idcontrato, mac)
        End Function
    End Class
End Namespace
