' Supplies the message contracts and the client proxy for one remote service. A caller builds a
' ServicioClient from configuration or from a binding and address, then calls an operation; each
' flattened overload copies its arguments into a new request contract, sends it through the
' interface member that forwards to the ClientBase channel, and unpacks the reply. Five of them
' return the Integer Error header and write NoPaq and Descripcion to ByRef arguments, while
' Descargar returns Correo and writes the other reply fields back. The remaining four operations
' take plain parameters and pass straight to the channel. Types here mirror those in QS but are
' distinct.
Option Strict On
Option Explicit On


Namespace QSprueba
    
    ''' <summary>
    ''' Same headers, body member and wrapper as QS.Peticion, yet a separate type, so values have to
    ''' be copied field by field between the two.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Peticion", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class Peticion
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Contraseña As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NomBD As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Nombre As String
        
        ''' <summary>
        ''' Used by the flattened Descargar below, which sets all four fields itself after this
        ''' constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow field order, headers before the body member Nombre; all are String, so
        ''' positional mistakes compile.
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal NomBD As String, ByVal Usuario As String, ByVal Nombre As String)
            MyBase.New
            Me.Contraseña = Contraseña
            Me.NomBD = NomBD
            Me.Usuario = Usuario
            Me.Nombre = Nombre
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoRemoto", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ArchivoRemoto
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Contraseña As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Correo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaInicio As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaResp As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NomBD As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Serv As Integer
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Tamaño As Integer
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoComp As Double
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoOrig As Double
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Tipo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Token As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ZonaHor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public contenido() As Byte
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo As System.IO.Stream
        
        ''' <summary>
        ''' Tamaño is an Integer here, so the largest size it carries is 2147483647; a Long size of
        ''' 3000000000 converted with CInt throws OverflowException. The sizes TamañoComp and
        ''' TamañoOrig stay Double.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument; contenido and Archivo keep the caller's array and Stream
        ''' references, so they are not snapshotted.
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal Tamaño As Integer, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal contenido() As Byte, ByVal Archivo As System.IO.Stream)
            MyBase.New
            Me.Contraseña = Contraseña
            Me.Correo = Correo
            Me.FechaInicio = FechaInicio
            Me.FechaResp = FechaResp
            Me.NomBD = NomBD
            Me.Nombre = Nombre
            Me.Serv = Serv
            Me.Tamaño = Tamaño
            Me.TamañoComp = TamañoComp
            Me.TamañoOrig = TamañoOrig
            Me.Tipo = Tipo
            Me.Token = Token
            Me.Usuario = Usuario
            Me.ZonaHor = ZonaHor
            Me.contenido = contenido
            Me.Archivo = Archivo
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Respuesta", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class Respuesta
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public [Error] As Integer
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NoPaq As Long
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Descripcion As String
        
        ''' <summary>
        ''' Response shared by Subir, SubirN, IniciarConexion, SubirRespaldoPartes and SubirXML.
        ''' Error and NoPaq are headers and Descripcion is the only body member. Error is an
        ''' Integer, unlike the Boolean Err of GarroVan.Respuesta.
        ''' </summary>
        Public Sub New()
            ' A default instance has Error = 0, NoPaq = 0 and Descripcion = Nothing.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' [Error] needs brackets because Error is a Visual Basic keyword; the header still travels
        ''' under the plain name Error.
        ''' </summary>
        Public Sub New(ByVal [Error] As Integer, ByVal NoPaq As Long, ByVal Descripcion As String)
            MyBase.New
            Me.[Error] = [Error]
            Me.NoPaq = NoPaq
            Me.Descripcion = Descripcion
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ContenidoRemoto", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ContenidoRemoto
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Contraseña As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Correo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaInicio As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaResp As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NomBD As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Serv As Integer
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoArchivo As Long
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoComp As Double
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoOrig As Double
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Tipo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Token As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ZonaHor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo() As Byte
        
        ''' <summary>
        ''' Request of both IniciarConexion and SubirRespaldoPartes below; since the message shape
        ''' is identical, only the operation invoked distinguishes the two calls.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies every argument; Archivo keeps the caller's byte array, so that buffer should not
        ''' be refilled for another chunk until the message carrying it has been sent.
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As Long, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte)
            MyBase.New
            Me.Contraseña = Contraseña
            Me.Correo = Correo
            Me.FechaInicio = FechaInicio
            Me.FechaResp = FechaResp
            Me.NomBD = NomBD
            Me.Nombre = Nombre
            Me.Serv = Serv
            Me.TamañoArchivo = TamañoArchivo
            Me.TamañoComp = TamañoComp
            Me.TamañoOrig = TamañoOrig
            Me.Tipo = Tipo
            Me.Token = Token
            Me.Usuario = Usuario
            Me.ZonaHor = ZonaHor
            Me.Archivo = Archivo
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoXml", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ArchivoXml
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Emisor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Fecha As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaCarp As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Folio As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Receptor As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Serie As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Tipo As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Total As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Usuario As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo As System.IO.Stream
        
        ''' <summary>
        ''' Ten String headers and a Stream body; Fecha, FechaCarp and Total all travel as text, so
        ''' their formatting is set entirely by the caller.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters in field order with the Stream last; the Stream is stored unread and with its
        ''' current position.
        ''' </summary>
        Public Sub New(ByVal Emisor As String, ByVal Fecha As String, ByVal FechaCarp As String, ByVal Folio As String, ByVal Nombre As String, ByVal Receptor As String, ByVal Serie As String, ByVal Tipo As String, ByVal Total As String, ByVal Usuario As String, ByVal Archivo As System.IO.Stream)
            MyBase.New
            Me.Emisor = Emisor
            Me.Fecha = Fecha
            Me.FechaCarp = FechaCarp
            Me.Folio = Folio
            Me.Nombre = Nombre
            Me.Receptor = Receptor
            Me.Serie = Serie
            Me.Tipo = Tipo
            Me.Total = Total
            Me.Usuario = Usuario
            Me.Archivo = Archivo
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServicioClient
        Inherits System.ServiceModel.ClientBase(Of GarroVan.QSprueba.IServicio)
        Implements GarroVan.QSprueba.IServicio
        
        ''' <summary>
        ''' Reads the single client endpoint for this contract from configuration; ClientBase throws
        ''' InvalidOperationException if none or more than one matches.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint by its name attribute, which is needed when
        ''' configuration holds several endpoints for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named endpoint's binding and behaviors but sends to remoteAddress, which must
        ''' be a valid absolute URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the previous overload with an already built EndpointAddress, which can also
        ''' carry identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from code alone; neither binding nor address is looked up in
        ''' configuration, which suits callers that choose the endpoint at run time.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-contract form of Descargar, hidden from editor code completion by
        ''' EditorBrowsable Advanced; the flattened overload below calls it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Descargar(ByVal request As GarroVan.QSprueba.Peticion) As GarroVan.QSprueba.ArchivoRemoto Implements GarroVan.QSprueba.IServicio.Descargar
            ' The client opens automatically on the first call through Channel if Open was not
            ' called beforehand.
            Return MyBase.Channel.Descargar(request)
        End Function
        
        ''' <summary>
        ''' Flattened Descargar: on entry only Contraseña, NomBD, Usuario and Nombre are read; every
        ''' other ByRef argument is write-only, so whatever the caller passes in them is ignored and
        ''' replaced. There is no Correo parameter, because Correo comes back as the return value.
        ''' If the call throws, none of the ByRef arguments has been changed yet.
        ''' </summary>
        Public Function Descargar(ByRef Contraseña As String, ByRef NomBD As String, ByRef Usuario As String, ByRef Nombre As String, ByRef FechaInicio As String, ByRef FechaResp As String, ByRef Serv As Integer, ByRef Tamaño As Integer, ByRef TamañoComp As Double, ByRef TamañoOrig As Double, ByRef Tipo As String, ByRef Token As String, ByRef ZonaHor As String, ByRef contenido() As Byte, ByRef Archivo As System.IO.Stream) As String
            Dim inValue As GarroVan.QSprueba.Peticion = New GarroVan.QSprueba.Peticion()
            inValue.Contraseña = Contraseña
            inValue.NomBD = NomBD
            inValue.Usuario = Usuario
            ' Nombre becomes the request body; the other three values go as headers.
            inValue.Nombre = Nombre
            ' Casting Me to IServicio selects the one-argument message-contract overload above,
            ' which sends inValue over the channel.
            Dim retVal As GarroVan.QSprueba.ArchivoRemoto = CType(Me,GarroVan.QSprueba.IServicio).Descargar(inValue)
            ' The four request values are overwritten with the reply's fields of the same names,
            ' so they may come back different from what was sent.
            Contraseña = retVal.Contraseña
            FechaInicio = retVal.FechaInicio
            FechaResp = retVal.FechaResp
            NomBD = retVal.NomBD
            Nombre = retVal.Nombre
            Serv = retVal.Serv
            ' Tamaño arrives as an Integer, so the reply cannot express a size above 2147483647.
            Tamaño = retVal.Tamaño
            TamañoComp = retVal.TamañoComp
            TamañoOrig = retVal.TamañoOrig
            Tipo = retVal.Tipo
            Token = retVal.Token
            Usuario = retVal.Usuario
            ZonaHor = retVal.ZonaHor
            ' contenido and Archivo point at the reply's array and Stream; the caller owns reading
            ' and closing the Stream.
            contenido = retVal.contenido
            Archivo = retVal.Archivo
            ' Correo is the one reply field returned by value instead of through a ByRef argument.
            Return retVal.Correo
        End Function
        
        ''' <summary>
        ''' Message-contract form of Subir, reached from the flattened overload through the
        ''' interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Subir(ByVal request As GarroVan.QSprueba.ArchivoRemoto) As GarroVan.QSprueba.Respuesta Implements GarroVan.QSprueba.IServicio.Subir
            Return MyBase.Channel.Subir(request)
        End Function
        
        ''' <summary>
        ''' Builds a fresh ArchivoRemoto from all sixteen arguments with no checks, so a Nothing
        ''' Stream or array is passed on and any rejection comes from serialization or the service.
        ''' Only NoPaq and Descripcion are written back; the Integer Error header is the return
        ''' value.
        ''' </summary>
        Public Function Subir(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal Tamaño As Integer, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal contenido() As Byte, ByVal Archivo As System.IO.Stream, ByRef NoPaq As Long, ByRef Descripcion As String) As Integer
            Dim inValue As GarroVan.QSprueba.ArchivoRemoto = New GarroVan.QSprueba.ArchivoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            ' Tamaño is passed through as an Integer with no conversion, since both sides use that
            ' type in this namespace.
            inValue.Tamaño = Tamaño
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.contenido = contenido
            inValue.Archivo = Archivo
            ' Dispatches through the interface member above, which forwards to the channel; a
            ' fault or communication failure surfaces as an exception here, and the ByRef
            ' arguments then keep their incoming values.
            Dim retVal As GarroVan.QSprueba.Respuesta = CType(Me,GarroVan.QSprueba.IServicio).Subir(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            ' The Integer code is passed through unchanged, without interpretation.
            Return retVal.[Error]
        End Function
        
        ''' <summary>
        ''' Message-contract form of SubirN; same request and reply types as Subir.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubirN(ByVal request As GarroVan.QSprueba.ArchivoRemoto) As GarroVan.QSprueba.Respuesta Implements GarroVan.QSprueba.IServicio.SubirN
            Return MyBase.Channel.SubirN(request)
        End Function
        
        ''' <summary>
        ''' Parameter list and body are identical to Subir; only the operation invoked on the
        ''' channel differs, so choose between them by the operation the service expects, not by
        ''' arguments.
        ''' </summary>
        Public Function SubirN(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal Tamaño As Integer, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal contenido() As Byte, ByVal Archivo As System.IO.Stream, ByRef NoPaq As Long, ByRef Descripcion As String) As Integer
            Dim inValue As GarroVan.QSprueba.ArchivoRemoto = New GarroVan.QSprueba.ArchivoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            inValue.Tamaño = Tamaño
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.contenido = contenido
            inValue.Archivo = Archivo
            ' Same interface dispatch as in Subir, now to SubirN.
            Dim retVal As GarroVan.QSprueba.Respuesta = CType(Me,GarroVan.QSprueba.IServicio).SubirN(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.[Error]
        End Function
        
        ''' <summary>
        ''' Message-contract form of IniciarConexion, taking the byte-array ContenidoRemoto request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function IniciarConexion(ByVal request As GarroVan.QSprueba.ContenidoRemoto) As GarroVan.QSprueba.Respuesta Implements GarroVan.QSprueba.IServicio.IniciarConexion
            Return MyBase.Channel.IniciarConexion(request)
        End Function
        
        ''' <summary>
        ''' Copies the arguments into a ContenidoRemoto; the content goes as a whole byte array in
        ''' the body and TamañoArchivo as a Long header. The reply is unpacked the same way as in
        ''' Subir.
        ''' </summary>
        Public Function IniciarConexion(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As Long, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, ByRef NoPaq As Long, ByRef Descripcion As String) As Integer
            Dim inValue As GarroVan.QSprueba.ContenidoRemoto = New GarroVan.QSprueba.ContenidoRemoto()
            inValue.Contraseña = Contraseña
            inValue.Correo = Correo
            inValue.FechaInicio = FechaInicio
            inValue.FechaResp = FechaResp
            inValue.NomBD = NomBD
            inValue.Nombre = Nombre
            inValue.Serv = Serv
            ' TamañoArchivo is already a Long, the type this namespace's ContenidoRemoto uses, so
            ' no conversion is needed.
            inValue.TamañoArchivo = TamañoArchivo
            inValue.TamañoComp = TamañoComp
            inValue.TamañoOrig = TamañoOrig
            inValue.Tipo = Tipo
            inValue.Token = Token
            inValue.Usuario = Usuario
            inValue.ZonaHor = ZonaHor
            inValue.Archivo = Archivo
            ' An exception from the channel leaves NoPaq and Descripcion unchanged.
            Dim retVal As GarroVan.QSprueba.Respuesta = CType(Me,GarroVan.QSprueba.IServicio).IniciarConexion(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.[Error]
        End Function
        
        ''' <summary>
        ''' Message-contract form of SubirRespaldoPartes; shares its request type with
        ''' IniciarConexion.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubirRespaldoPartes(ByVal request As GarroVan.QSprueba.ContenidoRemoto) As GarroVan.QSprueba.Respuesta Implements GarroVan.QSprueba.IServicio.SubirRespaldoPartes
            Return MyBase.Channel.SubirRespaldoPartes(request)
        End Function
        
        ''' <summary>
        ''' Same parameters and body as IniciarConexion except for the operation invoked; NoPaq,
        ''' Descripcion and the returned Error come from the reply in the same way.
        ''' </summary>
        Public Function SubirRespaldoPartes(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As Long, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte, ByRef NoPaq As Long, ByRef Descripcion As String) As Integer
            Dim inValue As GarroVan.QSprueba.ContenidoRemoto = New GarroVan.QSprueba.ContenidoRemoto()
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
            ' Assigned last, as the body; every other value above becomes a header.
            inValue.Archivo = Archivo
            ' Each call sends one whole Archivo array, so the size of a single call is bounded by
            ' the bindings' message size limits rather than by this code.
            Dim retVal As GarroVan.QSprueba.Respuesta = CType(Me,GarroVan.QSprueba.IServicio).SubirRespaldoPartes(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.[Error]
        End Function
        
        ''' <summary>
        ''' Message-contract form of SubirXML, whose request carries a Stream body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SubirXML(ByVal request As GarroVan.QSprueba.ArchivoXml) As GarroVan.QSprueba.Respuesta Implements GarroVan.QSprueba.IServicio.SubirXML
            Return MyBase.Channel.SubirXML(request)
        End Function
        
        ''' <summary>
        ''' Copies ten String values and the Stream into an ArchivoXml; the Stream is read when the
        ''' message is sent, so it must stay open until this call returns.
        ''' </summary>
        Public Function SubirXML(ByVal Emisor As String, ByVal Fecha As String, ByVal FechaCarp As String, ByVal Folio As String, ByVal Nombre As String, ByVal Receptor As String, ByVal Serie As String, ByVal Tipo As String, ByVal Total As String, ByVal Usuario As String, ByVal Archivo As System.IO.Stream, ByRef NoPaq As Long, ByRef Descripcion As String) As Integer
            Dim inValue As GarroVan.QSprueba.ArchivoXml = New GarroVan.QSprueba.ArchivoXml()
            inValue.Emisor = Emisor
            inValue.Fecha = Fecha
            inValue.FechaCarp = FechaCarp
            inValue.Folio = Folio
            inValue.Nombre = Nombre
            inValue.Receptor = Receptor
            inValue.Serie = Serie
            inValue.Tipo = Tipo
            inValue.Total = Total
            inValue.Usuario = Usuario
            ' Archivo becomes the body; the headers above are all Strings, so Total and Fecha are
            ' sent exactly as the caller formatted them.
            inValue.Archivo = Archivo
            ' Reply handling matches Subir: NoPaq and Descripcion by reference, Error as the
            ' return value.
            Dim retVal As GarroVan.QSprueba.Respuesta = CType(Me,GarroVan.QSprueba.IServicio).SubirXML(inValue)
            NoPaq = retVal.NoPaq
            Descripcion = retVal.Descripcion
            Return retVal.[Error]
        End Function
        
        ''' <summary>
        ''' Plain operation with no message contract: carpeta is forwarded and the String array
        ''' returned as received.
        ''' </summary>
        Public Function ArchivosDisponibles(ByVal carpeta As String) As String() Implements GarroVan.QSprueba.IServicio.ArchivosDisponibles
            Return MyBase.Channel.ArchivosDisponibles(carpeta)
        End Function
        
        ''' <summary>
        ''' Forwards the two strings and returns the DataSet the channel deserializes; the caller
        ''' owns disposing it.
        ''' </summary>
        Public Function ListaArchivos(ByVal usuario As String, ByVal password As String) As System.Data.DataSet Implements GarroVan.QSprueba.IServicio.ListaArchivos
            Return MyBase.Channel.ListaArchivos(usuario, password)
        End Function
        
        ''' <summary>
        ''' Forwards usuario, password and consulta unchanged and returns the Boolean from the
        ''' reply.
        ''' </summary>
        Public Function adm(ByVal usuario As String, ByVal password As String, ByVal consulta As String) As Boolean Implements GarroVan.QSprueba.IServicio.adm
            Return MyBase.Channel.adm(usuario, password, consulta)
        End Function
        
        ''' <summary>
        ''' Returns the date as text; parsing and time zone handling are left to the caller.
        ''' </summary>
        Public Function ObtenerFecha() As String Implements GarroVan.QSprueba.IServicio.ObtenerFecha
            ' Visual Basic allows calling the parameterless ObtenerFecha without parentheses; it
            ' is still a service call.
            Return MyBase.Channel.ObtenerFecha
        End Function
    End Class
End Namespace
