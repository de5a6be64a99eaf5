' A Windows Forms partial class for a sales invoice in other currencies: it declares the form's
' controls as event-bound fields and keeps per-invoice state in private fields with fixed starting
' values. Dispose releases the designer's component container before the base form's resources.
' The constructor calls InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' Managed components are released only on explicit disposal (disposing True), not when
            ' called from a finalizer. The Nothing check covers forms whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new control to a field
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_cambioprecio As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents txtprecio As TextBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents ck_sinCovar As CheckBox
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    ''' <summary>
    ''' Customer strings start as empty text rather than Nothing, so comparisons and concatenation
    ''' work before any customer is loaded.
    ''' </summary>
    Private vcedulaCliente As String = ""
    Private vcedulaTipo As String = ""
    Private vLocalizacion As String = ""
    Private vindFactNueva As String = "N"
    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    Private PagoguardadoP As Boolean = False
    Private montoPendienteNuevo As Decimal = 0

    Private TextToPrint As String
    Private vLimiteAfiliado As Decimal = 0
    Private vSaldoAfiliado As Decimal = 0
    Private vDiasAfiliado As Int16 = 0
    Private vAfiliado As Boolean = False
    Private vCodigoAfiliado As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    Private creditoClienteDisponible As Boolean = True
    Private vverClaveHacienda As String = "0"
    Private vverEstadoHacienda As String = "0"

    ''' <summary>
    ''' These values are held as text and must be parsed before arithmetic; the defaults "0.000" and
    ''' "1" parse to zero and one.
    ''' </summary>
    Private desc_fijo_cliente As String = "0.000"
    Private TipoCambioGlobla As String = "1"
    ''' <summary>
    ''' Exemption starts inactive, with empty codes, empty date and a percentage of 0.
    ''' </summary>
    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty
    Private precioVentaDefault As String = ""
    ''' <summary>
    ''' Dim at class level declares private fields, the same as Private.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

    ''' <summary>
    ''' InitializeComponent runs here, before any other code on the form can use the control fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
