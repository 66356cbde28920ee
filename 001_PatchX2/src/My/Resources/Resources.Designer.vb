Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PatchX2.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        Friend ReadOnly Property DOKPIB15_CFG() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DOKPIB15_CFG", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DOKPIB15_MAP() As String
            Get
                Return ResourceManager.GetString("DOKPIB15_MAP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESPIB15_CFG() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RESPIB15_CFG", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property RESPIB15_MAP() As String
            Get
                Return ResourceManager.GetString("RESPIB15_MAP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property X2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("X2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
    End Module
End Namespace
