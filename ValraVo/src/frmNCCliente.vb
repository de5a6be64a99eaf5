' Declares one part of a Windows Forms window: its Dispose override, the controls it exposes to
' other code with event wiring, a set of private state fields with starting values, and a public
' constructor. The constructor builds the controls by calling InitializeComponent. Dispose
' releases the component container before the base form does its own cleanup. The state fields
' start as empty strings, zero, False, or the flag strings "N" and "0", so any code that reads
' them before they are assigned sees those defaults.
Imports AccesoLocalDB
Imports System.Web
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    'Descartar reemplazos de formulario para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form disposal still runs if disposing the
        ' container throws.
        Try
            ' Owned components are released only when disposing is True. The Nothing check covers
            ' a form whose container was never created.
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
    ''' WithEvents lets Handles clauses on these fields attach event handlers. Assigning a new
    ''' control to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents lblfechacreacion As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DGVHistorypagos As System.Windows.Forms.DataGridView
    Friend WithEvents GBTipoCambio As System.Windows.Forms.GroupBox
    Friend WithEvents lblnewTC As System.Windows.Forms.Label
    Friend WithEvents lblnewmone As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LblNEWMonto As System.Windows.Forms.Label
    Friend WithEvents txtobservacionNC As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents CBMotivosNC As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtFormaPago As ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btn_buscar As System.Windows.Forms.Button
    Friend WithEvents grbdatoslinea As System.Windows.Forms.GroupBox
    Friend WithEvents cbk_exonerarimp As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtprecio As System.Windows.Forms.TextBox
    Friend WithEvents btn_cambioprecio As System.Windows.Forms.Button
    Friend WithEvents btn_quitarPro As System.Windows.Forms.Button
    Friend WithEvents btn_agregarPro As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtcodpro As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtdesccompra As TextBox
    Friend WithEvents txt_n_nc As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents lblHacienda As Label
    Friend WithEvents lblclavereferencia As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblcantNC As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents lbltotaldeNC As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents lblultimomoviento As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents lblmontoPa As Label
    Friend WithEvents d As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents lblmontoPE As Label
    Friend WithEvents s As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblmontoFac As Label
    Friend WithEvents e As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents lblbalance As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents btnAgregarExoneracion As System.Windows.Forms.Button
    Friend WithEvents lblExoneracionActiva As System.Windows.Forms.Label
    Friend WithEvents lblcantND As Label
    Friend WithEvents Label51 As Label

    ''' <summary>
    ''' The customer identification values start empty, so a check for an empty string tells whether
    ''' they have been filled.
    ''' </summary>
    Private vcedulaCliente As String = ""
    Private vcedulaTipo As String = ""
    Private vLocalizacion As String = ""
    ''' <summary>
    ''' This flag is the one-character string "N", not a Boolean, so any comparison must use string
    ''' values.
    ''' </summary>
    Private vindFactNueva As String = "N"
    ''' <summary>
    ''' Validation starts as passed with an empty response message. The product validation pair
    ''' below follows the same pattern.
    ''' </summary>
    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""

    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""

    ''' <summary>
    ''' Starts False with a pending amount of zero until a payment is recorded.
    ''' </summary>
    Private PagoguardadoP As Boolean = False
    Private montoPendienteNuevo As Decimal = 0


    ''' <summary>
    ''' Zero and empty strings mean no invoice, branch, terminal or location has been looked up yet.
    ''' </summary>
    Private vConsultaFacturaPV As Integer = 0
    Private vConsultaSucursal As String = ""
    Private vConsultaTerminal As String = ""
    Private vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' No initializer is given, so the rate is the Decimal default of 0 and the print text is
    ''' Nothing until they are assigned.
    ''' </summary>
    Private TipoCambioActual As Decimal
    Private TextToPrint As String
    Private vClaveReferencia As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' An id of 0 together with False marks that no record is loaded yet and none is new.
    ''' </summary>
    Private vIdNotaCredito As Integer = 0
    Private vISNCNueva As Boolean = False
    ''' <summary>
    ''' Both values hold the string "0" rather than an empty string at start.
    ''' </summary>
    Private vverClaveHacienda As String = "0"
    Private vverEstadoHacienda As String = "0"

    ' Variables para exoneración de impuestos
    Private exoneracionImpuestoActivo As Boolean = False
    ''' <summary>
    ''' While the exemption flag above is False, these details stay empty or zero.
    ''' </summary>
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' Stored as an Integer, so only whole percentages such as 13 can be held.
    ''' </summary>
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
