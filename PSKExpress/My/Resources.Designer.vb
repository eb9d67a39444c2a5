Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's own resources: the images of the menu items that the designer does not keep
    ''' in the form's resources.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PSKExpress.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property desktop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("desktop"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stock_3d_effects() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stock_3d_effects"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
