Option Strict On
Option Explicit On

Namespace My.Resources

    'Strongly-typed access to the images in My/Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Boomerang.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property pictures_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pictures_32x32"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
