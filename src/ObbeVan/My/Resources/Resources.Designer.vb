Option Strict On
Option Explicit On

Namespace My.Resources

    ' The program's pictures and icon (blank placeholders where the art is missing).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ObbeVan.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property DEMACON_NEW0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DEMACON_NEW0"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DEMACON_NEW1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DEMACON_NEW1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DEMACON_NEW2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DEMACON_NEW2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TRFFC10A() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("TRFFC10A"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
