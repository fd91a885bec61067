Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Selvotro.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _63X23_select_all() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_63X23_select_all", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property activate_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("activate_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property add_module_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_module_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property back_70x20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("back_70x20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BodySearchPic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BodySearchPic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clear_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clear_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property deactivate_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deactivate_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property delete_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property done_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("done_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ex_expert_dumbbell_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ex_expert_dumbbell_splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ex_pro_activecare_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ex_pro_activecare_splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ex_pro_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ex_pro_splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exercise_expert_dumbbell2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("exercise_expert_dumbbell2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property learnmore_120x35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnmore_120x35", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property next_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("next_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property next_70x20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("next_70x20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property picture() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("picture", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property re_print_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("re_print_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property remove_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remove_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property search_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property search_63x391() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_63x391", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property telsatec() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("telsatec", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Telsatecex_expert_dumbbell_splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Telsatecex_expert_dumbbell_splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Telsatecscreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Telsatecscreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property view_edit_63x39() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("view_edit_63x39", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
