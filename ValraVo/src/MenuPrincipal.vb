' Declares part of a Windows Forms form: public fields for a role code, a background timer and a
' connection flag, plus WithEvents menu items, picture boxes and a UI timer whose events can be
' bound with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    Public vCodRol As String
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread, so any handler that touches
    ''' controls must marshal back to the UI thread, unlike TimerSincronizacionRemota.
    ''' </summary>
    Public timer As Timers.Timer

    ''' <summary>
    ''' Starts as False until some code sets it.
    ''' </summary>
    Public conexionActiva As Boolean

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SincronizarProductosLocalmenteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SincronizarClientesLocalmenteToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents PlantillaSimplificadaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents imageModoConexion As PictureBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents TimerSincronizacionRemota As System.Windows.Forms.Timer
    Friend WithEvents pic_box_logo_pv As PictureBox
    Friend WithEvents pic_fb As PictureBox
    Friend WithEvents pic_yt As PictureBox
    Friend WithEvents pic_link As PictureBox
    Friend WithEvents pic_ws As PictureBox
    Friend WithEvents PantallaCodigoVariablesToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DocumentosIncompletosReverzarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientesToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents FacturasIncompletasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotasCreditoIncompletasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotasDebitoIncompletasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FacturasCompraReverzarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotasCreditoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotasDebitoToolStripMenuItem As ToolStripMenuItem

End Class
