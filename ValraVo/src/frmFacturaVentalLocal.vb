' Partial definition of a Windows Forms form holding its constructor, its disposal logic, its
' control fields and its per-form state. The constructor builds the controls through
' InitializeComponent. Dispose releases the component container before the base form. The
' remaining fields keep customer, validation, payment, exchange-rate and tax-exemption values
' between event handlers.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaVentalLocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields below stay Nothing
    ''' until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, the call comes from finalization and managed components are
            ' left alone; the Nothing check covers a form whose container was never created.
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
    ''' WithEvents lets Handles clauses bind to these controls, and reassigning a field moves those
    ''' handlers to the new instance.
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
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' The new-invoice flag is a one-letter string that starts as "N".
    ''' </summary>
    Dim vindFactNueva As String = "N"

    ''' <summary>
    ''' Each validation flag starts True, paired with an empty response message.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""

    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""

    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Dim TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' The fixed discount is held as text with three decimals, starting at "0.000".
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Dim creditoClienteDisponible As Boolean = True

    ''' <summary>
    ''' The exchange rate is kept as a string and starts at "1".
    ''' </summary>
    Dim TipoCambioGlobla As String = "1"

    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty
    Private precioVentaDefault As String = ""

    Private vTipoDocumentoEnviado As String

    Private enviarNotificacionEmailSimplificado As String

    ''vuelto
    Dim vPagaConLocal As Decimal = -1
    ''' <summary>
    ''' Both change-related amounts start at -1 rather than 0, so the initial value differs from a
    ''' real zero amount.
    ''' </summary>
    Dim vVueltoLocal As Decimal = -1

End Class
