' Partial half of a Windows Forms window: it declares the form's controls and the private state
' the rest of the class works with, and creates them in a fixed order. The controls include combo
' boxes, check boxes, buttons, text boxes and labels. The state covers customer data, affiliate
' limits, tax exemption and cash handling. The constructor builds the controls, and Dispose
' releases them.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports AccesoLocalDB
Imports System.Management
Imports ValraVo.cFacturaProv
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaRomana
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True.
            ' The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses. Several
    ''' fields named with a txt prefix are ComboBoxes, not TextBoxes.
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
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    ''' <summary>
    ''' These string fields start as empty strings, not Nothing.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Private PagoguardadoP As Boolean = False
    ''' <summary>
    ''' The 0.0 literal is a Double that is widened to a Decimal zero on assignment.
    ''' </summary>
    Private montoPendienteNuevo As Decimal = 0.0
    Private TextToPrint As String
    Private vLimiteAfiliado As Decimal = 0.0
    Private vSaldoAfiliado As Decimal = 0.0
    ''' <summary>
    ''' Int16 caps this day count at 32767.
    ''' </summary>
    Private vDiasAfiliado As Int16 = 0
    Private vAfiliado As Boolean = False
    Private vCodigoAfiliado As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    Private creditoClienteDisponible As Boolean = True
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' Both values are held as text, so any arithmetic on them must parse them first.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Private TipoCambioGlobla As String = "1"
    'VARIABLES PARA EXONERACION DE IMPUESTO
    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' Integer type allows whole percentages only.
    ''' </summary>
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty
    Dim precioVentaDefault As String = ""
    ''' <summary>
    ''' Both start at -1 rather than 0, so an unset value stays distinguishable from a real zero
    ''' amount.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

    ''' <summary>
    ''' Field initializers run before this body, so every default above is already in place when the
    ''' controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
