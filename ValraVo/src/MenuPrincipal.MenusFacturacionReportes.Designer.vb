Partial Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrearNotaCreditoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerNotaCreditoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetalleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgregarProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedorNuevoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClienteNuevoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EspecificoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlantillaClasicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlantillaGrandeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RechazadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PendientesDeRespuestaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CobroFacturasAbiertasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearNuevoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultaPreciosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents logoempresaclientes As System.Windows.Forms.PictureBox
    Friend WithEvents PantallaCodigoVariablesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NCNotasCreditoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearNotaCreditoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerNotasCreditoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProformasCotizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearNuevaProformaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerProformaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnvioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PendientesDeRespuestaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PantallaTáctilToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PantallaOtrasMonedasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientoProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpServicioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MovimientoProductosCompuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PANELTACTILToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RelaciónVentaVendedorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImpServicioRelaciónVentaVendedorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProrrataPreeliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
