Option Strict On
Option Explicit On


Namespace My.Resources

    'Strongly typed access to the images of My/Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("RegistraCOM.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Empty() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Empty"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Failed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Failed"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
