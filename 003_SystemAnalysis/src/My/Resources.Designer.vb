Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SystemAnalysis.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property bios() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bios", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cdrom() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cdrom", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cpuicon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cpuicon", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property graphics() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("graphics", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property harddisk() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("harddisk", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property memory() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("memory", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property motherboard() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("motherboard", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property networkadapter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("networkadapter", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property windowsicon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("windowsicon", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
