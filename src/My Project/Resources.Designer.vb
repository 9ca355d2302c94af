'------------------------------------------------------------------------------
' The program's own resources (My.Resources): placeholder pictures for the images the code names.
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("GalbeRen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property mono() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mono"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property boton_editar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("boton_editar"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property boton_mas() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("boton_mas"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
