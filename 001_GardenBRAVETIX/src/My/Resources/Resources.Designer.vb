Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Garden_BRAVETIX.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property btn_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_04", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_05", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_06", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_07", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_08() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_08", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_09", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_15", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_17", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_18", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_19", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property guanzhu_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("guanzhu_icon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon01_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon01_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon02_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon02_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon03_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon03_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon04", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon04_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon04_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_closed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("login_closed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property login_closed_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("login_closed_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property min() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("min", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property question() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("question", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property question_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("question_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("small", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property small_hov() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("small_hov", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property weibo_icon01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("weibo_icon01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property weibo_icon02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("weibo_icon02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn03_this() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn03_this", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn04", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn04_this() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn04_this", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn05", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yuanlin_btn05_this() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yuanlin_btn05_this", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 参数指数bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("参数指数bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 园林工具bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("园林工具bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 园林设计工具_广告() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("园林设计工具_广告", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 园林设计工具_无广告() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("园林设计工具_无广告", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 批量定距等分() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("批量定距等分", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 苗区标注() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("苗区标注", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 苗点标注() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("苗点标注", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 苗量统计() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("苗量统计", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 随机布种() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("随机布种", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
