Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's pictures (My.Resources), read from My\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PrjMng.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property NoImage() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NoImage"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImageFloor() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImageFloor"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImageFile() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImageFile"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
