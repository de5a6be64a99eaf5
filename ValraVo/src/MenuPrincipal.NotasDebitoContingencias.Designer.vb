Partial Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents DocumentosEnviadosHaciendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultaContribuyenteHaciendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NDNotasDébitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearNotaDebitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerNotasDebitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnularNotaCreditoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMensajeMasivoImportanteNoUrgente As System.Windows.Forms.Label
    Friend WithEvents lblCerrarMensajeMasivo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents UsuariosConectadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CrearNotasDebitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnularNotasDebitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerNotasDebitoClientesToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents TiendaVirtualToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestionarStockToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NDNotasDebitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CrearNotaDébitoFacturaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnularNotaCréditoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerNotasDébitoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotifyIconAlerta As NotifyIcon
    Friend WithEvents ReportarIngresoOEntradaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportarEntradaIngresoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DocumentosRecibidosCorreoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ProgramaciónEventosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer3 As Timer
    Friend WithEvents ContingenciasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FacturarToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents HistoricoDeVentasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CrearClienteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerClientesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CrearProductoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerProductosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SincronizarProductosLocalmente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SincronizarTodoServidorToolStripMenuItem As ToolStripMenuItem
End Class
