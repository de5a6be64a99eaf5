Option Strict On
Option Explicit On

Namespace My.Resources
    
    ''' <summary>
    ''' The program's own images (My/Resources.resx): the connection-mode pictures the main menu
    ''' shows.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ValraVo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        Friend ReadOnly Property CONEXION_LENTA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CONEXION_LENTA"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SIN_CONEXION() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SIN_CONEXION"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
