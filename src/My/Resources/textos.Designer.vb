Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class textos

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GarroVan.textos", GetType(textos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property contextMenuCerrar() As String
            Get
                Return ResourceManager.GetString("contextMenuCerrar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property contextMenuRespaldar() As String
            Get
                Return ResourceManager.GetString("contextMenuRespaldar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property contextMenuRestaurar() As String
            Get
                Return ResourceManager.GetString("contextMenuRestaurar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje1() As String
            Get
                Return ResourceManager.GetString("mensaje1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje2() As String
            Get
                Return ResourceManager.GetString("mensaje2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje3() As String
            Get
                Return ResourceManager.GetString("mensaje3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje4() As String
            Get
                Return ResourceManager.GetString("mensaje4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje5() As String
            Get
                Return ResourceManager.GetString("mensaje5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje6() As String
            Get
                Return ResourceManager.GetString("mensaje6", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje7() As String
            Get
                Return ResourceManager.GetString("mensaje7", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje8() As String
            Get
                Return ResourceManager.GetString("mensaje8", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje9() As String
            Get
                Return ResourceManager.GetString("mensaje9", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeBallon3() As String
            Get
                Return ResourceManager.GetString("mensajeBallon3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeBalloon1() As String
            Get
                Return ResourceManager.GetString("mensajeBalloon1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeBalloon2() As String
            Get
                Return ResourceManager.GetString("mensajeBalloon2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus1() As String
            Get
                Return ResourceManager.GetString("mensajeStatus1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus10() As String
            Get
                Return ResourceManager.GetString("mensajeStatus10", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus11() As String
            Get
                Return ResourceManager.GetString("mensajeStatus11", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus2() As String
            Get
                Return ResourceManager.GetString("mensajeStatus2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus3() As String
            Get
                Return ResourceManager.GetString("mensajeStatus3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus4() As String
            Get
                Return ResourceManager.GetString("mensajeStatus4", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus5() As String
            Get
                Return ResourceManager.GetString("mensajeStatus5", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus6() As String
            Get
                Return ResourceManager.GetString("mensajeStatus6", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus7() As String
            Get
                Return ResourceManager.GetString("mensajeStatus7", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus8() As String
            Get
                Return ResourceManager.GetString("mensajeStatus8", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensajeStatus9() As String
            Get
                Return ResourceManager.GetString("mensajeStatus9", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tipoCompleto() As String
            Get
                Return ResourceManager.GetString("tipoCompleto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tipoDiferencial() As String
            Get
                Return ResourceManager.GetString("tipoDiferencial", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
