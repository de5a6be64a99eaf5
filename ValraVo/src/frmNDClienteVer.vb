' Declares the controls of a Windows Forms form, each held in a WithEvents field, along with the
' private state the form keeps between events. The constructor builds the controls through the
' designer's initialization routine. Dispose releases the designer's component container before
' handing off to the base form. Its fields are only set to starting values here.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports AccesoLocalDB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses, and Friend
    ''' makes the controls reachable from elsewhere in the assembly.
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
    Friend WithEvents Label44 As Label
    Friend WithEvents lblbalance As Label
    Friend WithEvents Label49 As Label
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
    Friend WithEvents lblcantND As Label
    Friend WithEvents Label47 As Label

    ''' <summary>
    ''' These string fields start as empty strings rather than Nothing.
    ''' </summary>
    Private vcedulaCliente As String = ""
    Private vcedulaTipo As String = ""
    Private vLocalizacion As String = ""
    ''' <summary>
    ''' The flag starts as the one-letter string "N", not as a Boolean.
    ''' </summary>
    Private vindFactNueva As String = "N"
    ''' <summary>
    ''' Both validation flags start as True, and their response strings start empty.
    ''' </summary>
    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    Private PagoguardadoP As Boolean = False
    Private montoPendienteNuevo As Decimal = 0
    Private vConsultaFacturaPV As Integer = 0
    Private vConsultaSucursal As String = ""
    Private vConsultaTerminal As String = ""
    Private vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' With no initializer, this Decimal starts at zero, while TextToPrint starts as Nothing.
    ''' </summary>
    Private TipoCambioActual As Decimal
    Private TextToPrint As String
    Private vClaveReferencia As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    Private vIdNotaCredito As Integer = 0
    Private vISNCNueva As Boolean = False
    ''' <summary>
    ''' These three fields start as the string "0" rather than as empty strings, unlike the
    ''' reference and email fields above.
    ''' </summary>
    Private vverClaveHacienda As String = "0"
    Private vverEstadoHacienda As String = "0"
    Private vClaveReferFactura As String = "0"
    ''' <summary>
    ''' The exoneration settings start inactive, with empty strings and a percentage of zero.
    ''' </summary>
    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty

    ''' <summary>
    ''' InitializeComponent must run before any control is used; until it does, every WithEvents
    ''' control field is Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the container throws.
        Try
            ' The container is released only on an explicit dispose, when disposing is True, and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form's Dispose releases the window and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
