' Declares one part of a Windows Forms form: the control fields it wires up, the form-level state
' it keeps between user actions, and its construction and disposal. The constructor builds the
' controls through InitializeComponent. Dispose releases the designer component container and then
' defers to the base form. The state fields start at neutral defaults: empty strings, zero, False
' or "N". They are meant to be filled and read by the form's other members as the user works.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports AccesoLocalDB
Imports Newtonsoft.Json
Imports FontAwesome.Sharp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNDCliente
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these as WithEvents lets Handles clauses in the form's other code bind to their
    ''' events. Each one stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents lblfechacreacion As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents DGVHistorypagos As DataGridView
    Friend WithEvents GBTipoCambio As GroupBox
    Friend WithEvents lblnewTC As Label
    Friend WithEvents lblnewmone As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents LblNEWMonto As Label
    Friend WithEvents txtobservacionNC As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents CBMotivosNC As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtFormaPago As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents btn_buscar As Button
    Friend WithEvents grbdatoslinea As GroupBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtprecio As TextBox
    Friend WithEvents btn_cambioprecio As Button
    Friend WithEvents btn_quitarPro As Button
    Friend WithEvents btn_agregarPro As Button
    Friend WithEvents Label32 As Label
    Friend WithEvents txtcodpro As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtCantidad As TextBox
    Friend WithEvents Label41 As Label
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
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents lblcantND As Label
    Friend WithEvents Label47 As Label

    'Variables para el cliente
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This flag is a string rather than a Boolean and starts as "N". Code that tests it must
    ''' compare text, not truth values.
    ''' </summary>
    Dim vindFactNueva As String = "N"

    'Variables para productos
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""

    'Variable pagos
    Dim PagoguardadoP As Boolean = False
    ''' <summary>
    ''' Assigning Nothing to a Decimal gives 0D, so this starts at zero, not at an unset state.
    ''' </summary>
    Dim montoPendienteNuevo As Decimal = Nothing

    'Variables para consultar la factura y nota de credito cuando se esta con otro punto de venta
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaNCPV As Integer = 0

    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' With no initializer this is 0D, so anything that multiplies or divides by it before it is
    ''' assigned works with zero.
    ''' </summary>
    Dim TipoCambioActual As Decimal

    Dim TextToPrint As String

    ''' <summary>
    ''' [String].Empty is the same value as String.Empty; the brackets only name the System.String
    ''' type explicitly.
    ''' </summary>
    Private vClaveReferencia As String = [String].Empty
    Private vCorreoCliente As String = [String].Empty
    Private vIdNotaCredito As Integer = 0
    Private vISNCNueva As Boolean = False
    ''' <summary>
    ''' These default to "0" rather than empty, so a check for blank text will not treat them as
    ''' unset.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"

    ' Variables para exoneración de impuesto
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty


    Dim pantallaOrigen As String = [String].Empty

    ''' <summary>
    ''' InitializeComponent must run first, or every control field above would still be Nothing when
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not from the
            ' finalizer path. The Nothing check covers a form whose designer code never created
            ' the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
