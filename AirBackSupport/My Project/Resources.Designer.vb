Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  厳密に型指定されたリソース クラス
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AirBackSupport.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AirBackIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AirBackIcon"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
