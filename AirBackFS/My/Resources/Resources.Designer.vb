Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  一個強型別的資源類別，用以尋找當地語系化的字串等等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  傳回這個類別使用的快取的 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AirBackFS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  覆寫目前執行緒的 CurrentUICulture 屬性，對象是所有使用這個強型別資源類別的資源查閱。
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
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Error() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Error", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Gray() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Gray", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Green() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Green", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Normal() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Normal", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Reverse() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Reverse", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBack_Spare() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBack_Spare", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property AirBackIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AirBackIcon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Announce() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Announce", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property HardDisk() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("HardDisk", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_06", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_07", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_off_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_off_11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_06", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_07", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property homemenu_on_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("homemenu_on_11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_off_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_off_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_off_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_off_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_off_05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_off_05", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_off_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_off_07", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_off_09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_off_09", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_on_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_on_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_on_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_on_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_on_05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_on_05", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_on_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_on_07", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property menu_on_09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_on_09", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property Network() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Network", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property search() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_icon_02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_icon_02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_17", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_now_19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_now_19", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_17", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_19", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_off_21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_off_21", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_03", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_17", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_19", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property smenu_on_21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smenu_on_21", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (點陣圖) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property step_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("step_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查詢類似 (圖示) 的當地語系化資源。
        '''</summary>
        Friend ReadOnly Property USB() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("USB", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
