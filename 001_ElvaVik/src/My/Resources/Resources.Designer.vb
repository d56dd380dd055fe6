Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ElvaVik.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property bim() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("bim", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property close_BG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close_BG", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_BG_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_BG_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_BG_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_BG_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_BG_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_BG_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_BG_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_BG_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_BG_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_BG_5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Msg_OFF() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_OFF", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Msg_ON() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Msg_ON", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property PM_Acc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PM_Acc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PM_IFO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PM_IFO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PM_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PM_logo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PM_SVR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PM_SVR", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property waitting() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("waitting", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
