Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's own resources (My/Resources.resx): the window icon, the About logo and the
    ''' receive sound, all blank placeholders.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TestTCP.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property DoctorH() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DoctorH"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Network() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Network"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Windows_Ding() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Windows_Ding")
            End Get
        End Property
    End Module
End Namespace
