Namespace RefActualizar
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DescargaDisponible", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class DescargaDisponible
        
        ''' <summary>
        ''' All three members are SOAP headers and none is in the body, so the DescargaDisponible
        ''' wrapper element in the body is empty. Renaming a field changes the header name the
        ''' service matches.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Disponible As Boolean
        
        ''' <summary>
        ''' Urgente and Version travel as headers like Disponible, and the two-argument
        ''' ActualizarDisponible wrapper copies both back to its caller: Urgente into the ByRef
        ''' output and Version over the caller's variable.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Urgente As Boolean
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        ''' <summary>
        ''' With this constructor, Disponible and Urgente keep their default False and Version stays
        ''' Nothing until they are assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters share the fields' names, so the Me. qualifier is what makes these lines
        ''' set the fields rather than assign each parameter to itself.
        ''' </summary>
        Public Sub New(ByVal Disponible As Boolean, ByVal Urgente As Boolean, ByVal Version As String)
            MyBase.New
            Me.Disponible = Disponible
            Me.Urgente = Urgente
            Me.Version = Version
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoBusqueda", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class ArchivoBusqueda
        
        ''' <summary>
        ''' ArchivoBusqueda is the request for both operations, and Nombre and Version go in
        ''' headers, so its body wrapper carries no elements.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoDescarga", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class ArchivoDescarga
        
        ''' <summary>
        ''' Archivo is this reply's only body member, so Error, Nombre and Version all have to
        ''' travel as headers alongside the stream.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public [Error] As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        ''' <summary>
        ''' Order:=0 places Archivo first in the body. Since it is the only body member, the body
        ''' holds just the stream.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo As System.IO.Stream
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class ServicioActualizarClient
        Inherits System.ServiceModel.ClientBase(Of IServicioActualizar)
        Implements IServicioActualizar
        
        ''' <summary>
        ''' Client for IServicioActualizar. The parameterless constructor needs exactly one endpoint
        ''' for this contract in the configuration.
        ''' </summary>
        Public Sub New()
            ' The endpoint's binding and address are read from configuration by the ClientBase
            ' constructor.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The named endpoint selects one configuration entry, which is needed when several
        ''' endpoints exist for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The binding comes from the named configuration entry, while the address given here
        ''' replaces the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Both binding and address are supplied in code, so no endpoint configuration is read.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Actualizar(ByVal request As ArchivoBusqueda) As ArchivoDescarga Implements IServicioActualizar.Actualizar
            ' The request is passed through the channel that ClientBase creates, with the message
            ' contract exposed unchanged.
            Return MyBase.Channel.Actualizar(request)
        End Function
        
        ''' <summary>
        ''' Nombre and Version are overwritten from the reply. Archivo is the reply's stream, which
        ''' the caller reads and closes.
        ''' </summary>
        Public Function Actualizar(ByRef Nombre As String, ByRef Version As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Archivo As System.IO.Stream) As String
            ' The request is built from the caller's current Nombre and Version. The same
            ' variables are later overwritten with the reply's values.
            Dim inValue As ArchivoBusqueda = New ArchivoBusqueda()
            inValue.Nombre = Nombre
            inValue.Version = Version
            ' The cast calls the interface member, which is the message-contract overload above,
            ' so the request goes out through Channel.Actualizar.
            Dim retVal As ArchivoDescarga = CType(Me,IServicioActualizar).Actualizar(inValue)
            ' The reply's values replace the caller's. For example, a caller that passes Version
            ' "1" and gets a reply whose Version is "2" ends with "2" in its own variable.
            Nombre = retVal.Nombre
            Version = retVal.Version
            Archivo = retVal.Archivo
            ' Error is a Visual Basic keyword, so the member name has to be bracketed. The string
            ' returned is the reply's Error member.
            Return retVal.[Error]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ActualizarDisponible(ByVal request As ArchivoBusqueda) As DescargaDisponible Implements IServicioActualizar.ActualizarDisponible
            ' This is the message-contract form of the availability query, sent through the same
            ' channel as Actualizar.
            Return MyBase.Channel.ActualizarDisponible(request)
        End Function
        
        ''' <summary>
        ''' Version goes in as the caller's value and comes back as the service's. Urgente is output
        ''' only, and the result is Disponible.
        ''' </summary>
        Public Function ActualizarDisponible(ByVal Nombre As String, ByRef Version As String, <System.Runtime.InteropServices.OutAttribute()> ByRef Urgente As Boolean) As Boolean
            ' Nombre is ByVal here, unlike in the Actualizar wrapper, so the caller's name is only
            ' read and never overwritten.
            Dim inValue As ArchivoBusqueda = New ArchivoBusqueda()
            inValue.Nombre = Nombre
            inValue.Version = Version
            ' This call goes through the interface member to the message-contract overload, just
            ' as in Actualizar.
            Dim retVal As DescargaDisponible = CType(Me,IServicioActualizar).ActualizarDisponible(inValue)
            ' Urgente's incoming value is never read, so whatever the caller passed is simply
            ' replaced by the reply's flag.
            Urgente = retVal.Urgente
            Version = retVal.Version
            ' By the time Disponible is returned, both ByRef arguments already hold the reply's
            ' values.
            Return retVal.Disponible
        End Function
    End Class
End Namespace
