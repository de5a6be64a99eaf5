' Declares the controls and state fields for one part of a partial Windows Forms product form. The
' controls cover a virtual-store section (visibility, prices, discount, name and description), a
' Cabys code tab with tax and a category grid, and two extra sale prices with labels for amounts
' with IVA. WithEvents lets Handles clauses anywhere in the class bind events to these controls.
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkMostrarProductoEnTiendaVirtual As CheckBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents tbxPrecioEnTienda As TextBox
    Friend WithEvents tbxPorcentajeDescuentoTienda As TextBox
    Friend WithEvents tbxPrecioPromocion As TextBox
    Friend WithEvents Label34 As Label
    ''' <summary>
    ''' DoWork runs off the UI thread, so its handler must not touch these controls directly.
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
    ''' Dim at class level makes this private to the class; it starts False.
    ''' </summary>
    Dim validacionPro As Boolean
    Dim RspuestaValidacionPro As String

    ''' <summary>
    ''' With no As clause this is typed Object and starts as Nothing.
    ''' </summary>
    Public tabHomologacion
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Public numDocumentoOrdenES As Integer


End Class
