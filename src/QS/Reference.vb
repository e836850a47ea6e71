' Describes the SOAP messages exchanged with a remote service that receives credentials, file
' metadata and file content. Each class is a wrapped message contract: MessageHeader fields travel
' as SOAP headers, and MessageBodyMember fields become children of a body element named by
' WrapperName, all in one shared XML namespace, so wire names come from WrapperName and field
' names rather than class names. The classes hold data only; each has an empty constructor and one
' that copies every argument into the same-named field. Several contracts repeat the same headers
' with different types, and Option Strict On makes any narrowing copy between them need an
' explicit conversion.
Option Strict On
Option Explicit On


Namespace QS
    
    ''' <summary>
    ''' Three String headers (Contraseña, NomBD, Usuario) sit outside the body, while Nombre is the
    ''' sole body element inside a Peticion wrapper. QSprueba.Peticion has the same shape but is a
    ''' separate type, so an instance of one cannot be passed where the other is expected.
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
        ''' Leaves all four strings as Nothing so a caller can fill only the members it needs before
        ''' sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the field order, headers first and the body member Nombre last; since
        ''' all four are String, a swapped positional argument still compiles, so named arguments
        ''' are the safer way to call it.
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
        Public Tamaño As String
        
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
        ''' BRAVEBEX.ArchivoRemoto has a String Tamaño, while QSprueba's is an Integer. Code that
        ''' fills both must convert it itself. Archivo is a Stream and stays the only body member,
        ''' which WCF requires when a body is a Stream, so contenido remains a buffered header.
        ''' </summary>
        Public Sub New()
            ' Defaults leave the strings, contenido and Archivo as Nothing and Serv, TamañoComp
            ' and TamañoOrig at 0.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Reference-type arguments are stored by reference: contenido points at the caller's array
        ''' and Archivo at the caller's Stream, including its current position, so changing either
        ''' after construction changes what is later sent. A size held as a Long has to be turned
        ''' into text first under Option Strict, for example CStr(1048576L) gives "1048576".
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal Tamaño As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal contenido() As Byte, ByVal Archivo As System.IO.Stream)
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
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoBusqueda", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ArchivoBusqueda
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        ''' <summary>
        ''' Both members are headers and there is no body member, so the wrapped body is an empty
        ''' ArchivoBusqueda element and the name and version are read from the SOAP header section
        ''' only.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both values as given; Version is a String, so any ordering between versions must
        ''' be worked out by whoever reads it, since "10" sorts before "9" as text.
        ''' </summary>
        Public Sub New(ByVal Nombre As String, ByVal Version As String)
            MyBase.New
            Me.Nombre = Nombre
            Me.Version = Version
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ArchivoDescarga", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class ArchivoDescarga
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ErrDescarga As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo As System.IO.Stream
        
        ''' <summary>
        ''' With Archivo as the only body member, ErrDescarga, Nombre and Version have to be
        ''' headers, and a receiver can inspect them before it starts reading the Stream; the body
        ''' can then be streamed when the binding's transfer mode allows it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the caller's Stream reference unchanged; it is not rewound or copied, so the
        ''' caller positions it where the content should begin.
        ''' </summary>
        Public Sub New(ByVal ErrDescarga As String, ByVal Nombre As String, ByVal Version As String, ByVal Archivo As System.IO.Stream)
            MyBase.New
            Me.ErrDescarga = ErrDescarga
            Me.Nombre = Nombre
            Me.Version = Version
            Me.Archivo = Archivo
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DescargaDisponible", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class DescargaDisponible
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Disponible As Boolean
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Urgente As Boolean
        
        '''<remarks/>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Version As String
        
        ''' <summary>
        ''' Header-only message: the wrapped body is an empty DescargaDisponible element. A default
        ''' instance carries Disponible = False, Urgente = False and Version = Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The first two parameters are both Boolean, so swapping Disponible and Urgente in a
        ''' positional call compiles without warning.
        ''' </summary>
        Public Sub New(ByVal Disponible As Boolean, ByVal Urgente As Boolean, ByVal Version As String)
            MyBase.New
            Me.Disponible = Disponible
            Me.Urgente = Urgente
            Me.Version = Version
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
        Public TamañoArchivo As String
        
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
        ''' BRAVEBEX.ContenidoRemoto has a String TamañoArchivo where QSprueba uses a Long. The
        ''' Archivo body is still a byte array, so each part is buffered whole in memory.
        ''' </summary>
        Public Sub New()
            ' A default instance has Archivo = Nothing rather than an empty array, so reading
            ' Archivo.Length before assigning it throws NullReferenceException.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes the same fifteen values in the same order as the QSprueba ContenidoRemoto
        ''' constructor, except that TamañoArchivo arrives as a String; under Option Strict a Long
        ''' size has to be converted first, so 5242880L is passed as "5242880". TamañoComp and
        ''' TamañoOrig remain Double in both.
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte)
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Respuesta", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class Respuesta
        
        ''' <summary>
        ''' Integer header named Err; QSprueba.Respuesta carries its Integer code in a header named
        ''' Error instead, so although both wrappers are called Respuesta, the header names differ
        ''' and the two are not interchangeable on the wire.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Err As Integer
        
        ''' <summary>
        ''' Long header. PaqueteRemotoPOS stores its NoPaq as a Double, so copying this value there
        ''' is an implicit widening, while copying back needs CLng under Option Strict; CLng rounds
        ''' half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NoPaq As Long
        
        ''' <summary>
        ''' The only body member, so it is the single child of the Respuesta wrapper element; Err
        ''' and NoPaq are read from headers.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Descripcion As String
        
        ''' <summary>
        ''' A default instance has Err = 0, NoPaq = 0 and Descripcion = Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the two header values and then the body text, in field order.
        ''' </summary>
        Public Sub New(ByVal Err As Integer, ByVal NoPaq As Long, ByVal Descripcion As String)
            MyBase.New
            Me.Err = Err
            Me.NoPaq = NoPaq
            Me.Descripcion = Descripcion
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ContenidoRemotoNuevo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class ContenidoRemotoNuevo
        
        ''' <summary>
        ''' Same headers and byte-array body as ContenidoRemoto plus IDContrato; because its wrapper
        ''' is named ContenidoRemotoNuevo it is a distinct message on the wire, and an existing
        ''' ContenidoRemoto instance has to be copied field by field to build one.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Contraseña As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Correo As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaInicio As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public FechaResp As String
        
        ''' <summary>
        ''' The only member absent from ContenidoRemoto; as a String header it can be Nothing, and
        ''' this class does not check it.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public IDContrato As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public NomBD As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Nombre As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Serv As Integer
        
        ''' <summary>
        ''' Size as a String, matching ContenidoRemoto in this namespace; TamañoComp and TamañoOrig
        ''' stay numeric Doubles, so the three sizes use two different types.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoArchivo As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoComp As Double
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public TamañoOrig As Double
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Tipo As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Token As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public Usuario As String
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://tempuri.org/")>  _
        Public ZonaHor As String
        
        ''' <summary>
        ''' Body chunk as a byte array, serialized whole into the ContenidoRemotoNuevo wrapper, as
        ''' base64 text under a text encoding unless the binding uses MTOM.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Archivo() As Byte
        
        ''' <summary>
        ''' A default instance leaves IDContrato and Archivo as Nothing, like every other
        ''' reference-type field.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sixteen arguments; IDContrato is inserted fifth, between FechaResp and NomBD, so a call
        ''' copied from the ContenidoRemoto constructor must add it at that position, or every later
        ''' String shifts into the wrong field.
        ''' </summary>
        Public Sub New(ByVal Contraseña As String, ByVal Correo As String, ByVal FechaInicio As String, ByVal FechaResp As String, ByVal IDContrato As String, ByVal NomBD As String, ByVal Nombre As String, ByVal Serv As Integer, ByVal TamañoArchivo As String, ByVal TamañoComp As Double, ByVal TamañoOrig As Double, ByVal Tipo As String, ByVal Token As String, ByVal Usuario As String, ByVal ZonaHor As String, ByVal Archivo() As Byte)
            MyBase.New
            Me.Contraseña = Contraseña
            Me.Correo = Correo
            Me.FechaInicio = FechaInicio
            Me.FechaResp = FechaResp
            Me.IDContrato = IDContrato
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
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PaqueteRemotoPOS", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class PaqueteRemotoPOS
        
        ''' <summary>
        ''' Every member here is a body member, not a header; Order 0 to 6 fixes the sequence of
        ''' child elements inside the PaqueteRemotoPOS wrapper, so adding a member or renumbering
        ''' changes the element order the other side receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Contenido() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public Descripcion As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public DestinoArchivo As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public Err As Integer
        
        ''' <summary>
        ''' Packet number held as a Double, unlike the Long NoPaq headers of Respuesta; whole
        ''' numbers up to 2^53 (9007199254740992) are exact, and beyond that neighbouring values
        ''' collapse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public NoPaq As Double
        
        ''' <summary>
        ''' Spelled without ñ, so its element name differs from the TamañoArchivo headers; it is a
        ''' Long body member here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public TamanoArchivo As Long
        
        ''' <summary>
        ''' Integer, so a total taken from a Long such as TamanoArchivo needs CInt, which throws
        ''' OverflowException above 2147483647, for example at 3000000000.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public tamaniototal As Integer
        
        ''' <summary>
        ''' Defaults: Contenido, Descripcion and DestinoArchivo are Nothing; Err, NoPaq,
        ''' TamanoArchivo and tamaniototal are 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the Order values 0 to 6, so positional arguments line up with the
        ''' element sequence on the wire.
        ''' </summary>
        Public Sub New(ByVal Contenido() As Byte, ByVal Descripcion As String, ByVal DestinoArchivo As String, ByVal Err As Integer, ByVal NoPaq As Double, ByVal TamanoArchivo As Long, ByVal tamaniototal As Integer)
            MyBase.New
            Me.Contenido = Contenido
            Me.Descripcion = Descripcion
            Me.DestinoArchivo = DestinoArchivo
            Me.Err = Err
            Me.NoPaq = NoPaq
            Me.TamanoArchivo = TamanoArchivo
            Me.tamaniototal = tamaniototal
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="PaqueteRemoto", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class PaqueteRemoto
        
        ''' <summary>
        ''' Single body member and no headers: the message is just this byte array inside a
        ''' PaqueteRemoto wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Contenido() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array reference, so later changes to that array before sending are
        ''' reflected in the message; Nothing is accepted here.
        ''' </summary>
        Public Sub New(ByVal Contenido() As Byte)
            MyBase.New
            Me.Contenido = Contenido
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="FinalizarRespaldo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class FinalizarRespaldoRequest
        
        ''' <summary>
        ''' No members, so the request is an empty FinalizarRespaldo wrapper element; the Request
        ''' suffix belongs only to the class name and never reaches the wire.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ValidarServicio", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class ValidarServicioRequest
        
        ''' <summary>
        ''' Also empty: only the ValidarServicio wrapper name identifies this request, so it carries
        ''' no credentials or data of its own.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ValidarServicioNuevo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial  Public Class ValidarServicioNuevoRequest
        
        ''' <summary>
        ''' Empty like ValidarServicioRequest but with the ValidarServicioNuevo wrapper, which is
        ''' the only thing telling the two requests apart on the wire.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
End Namespace
