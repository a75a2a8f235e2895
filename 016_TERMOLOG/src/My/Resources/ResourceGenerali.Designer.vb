Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class ResourceGenerali
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.IG.ResourceGenerali", GetType(ResourceGenerali).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property layer_0() As String
            Get
                Return ResourceManager.GetString("layer_0", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_coperture() As String
            Get
                Return ResourceManager.GetString("layer_coperture", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_finestre() As String
            Get
                Return ResourceManager.GetString("layer_finestre", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_guide() As String
            Get
                Return ResourceManager.GetString("layer_guide", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_img() As String
            Get
                Return ResourceManager.GetString("layer_img", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_impianto() As String
            Get
                Return ResourceManager.GetString("layer_impianto", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_locali() As String
            Get
                Return ResourceManager.GetString("layer_locali", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_ostacoli() As String
            Get
                Return ResourceManager.GetString("layer_ostacoli", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_pareti() As String
            Get
                Return ResourceManager.GetString("layer_pareti", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_pavimenti() As String
            Get
                Return ResourceManager.GetString("layer_pavimenti", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_pontih() As String
            Get
                Return ResourceManager.GetString("layer_pontih", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_pontiv() As String
            Get
                Return ResourceManager.GetString("layer_pontiv", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_porte() As String
            Get
                Return ResourceManager.GetString("layer_porte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_soffitti() As String
            Get
                Return ResourceManager.GetString("layer_soffitti", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_sonde() As String
            Get
                Return ResourceManager.GetString("layer_sonde", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_terminali() As String
            Get
                Return ResourceManager.GetString("layer_terminali", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_termobtab() As String
            Get
                Return ResourceManager.GetString("layer_termobtab", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_tramezzi() As String
            Get
                Return ResourceManager.GetString("layer_tramezzi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property layer_zonenon() As String
            Get
                Return ResourceManager.GetString("layer_zonenon", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
