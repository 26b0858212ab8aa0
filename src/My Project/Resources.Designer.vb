Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ObraTo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property selverix_250x98() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selverix_250x98"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
