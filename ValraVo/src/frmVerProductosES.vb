' Designer-generated half of a Windows Forms form that declares its controls as fields, including
' product store pricing inputs, a CABYS code tab with a category grid, extra sale price boxes and
' a background worker, plus a few fields of form state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers elsewhere in the class bind to each control through Handles
    ''' clauses, and lets other code in the assembly reach the controls.
    ''' </summary>
    Friend WithEvents chkMostrarProductoEnTiendaVirtual As CheckBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents tbxPrecioEnTienda As TextBox
    Friend WithEvents tbxPorcentajeDescuentoTienda As TextBox
    Friend WithEvents tbxPrecioPromocion As TextBox
    Friend WithEvents Label34 As Label
    ''' <summary>
    ''' Runs work on a thread pool thread and raises its progress and completion events back on the
    ''' UI thread.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnProcesarTabTienda As Button
    Friend WithEvents Label36 As Label
    Friend WithEvents cbxTiendaVirtual As ComboBox
    Friend WithEvents Label37 As Label
    Friend WithEvents txtNombreProductoTienda As TextBox
    Friend WithEvents tbxDescripcionTiendaVirtual As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents lblPrecioTiendaConIVA As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents tabCodigoCabys As TabPage
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label41 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents tbxIVACodigoCabys As TextBox
    Friend WithEvents tbxDescripcionCodigoCabys As TextBox
    Friend WithEvents btnBuscarCodigosCabys As Button
    Friend WithEvents tbxCodigoCabys As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents btnProcesarCodigoCabys As Button
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents dgvCategoriasCodigoCabys As DataGridView
    Friend WithEvents precioVenta3ConIVA As Label
    Friend WithEvents precioVenta2ConIVA As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents txtPrecioVenta3 As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents txtPrecioVenta2 As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents Label45 As Label

    ''' <summary>
    ''' Starts as False until assigned.
    ''' </summary>
    Private validacionPro As Boolean
    ''' <summary>
    ''' Starts as Nothing until assigned.
    ''' </summary>
    Private RspuestaValidacionPro As String

    ''' <summary>
    ''' With no As clause this field is typed Object.
    ''' </summary>
    Public tabHomologacion
    ''' <summary>
    ''' Starts as 0 until a caller sets it.
    ''' </summary>
    Public numDocumentoOrdenES As Integer

End Class
