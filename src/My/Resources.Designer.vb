Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images and files of My/Resources.resx.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZalreTec.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property delete1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deletepage1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deletepage1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSelectedImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picSelectedImage"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scan1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scan1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property setting1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("setting1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VeltetecLogo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VeltetecLogo"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
