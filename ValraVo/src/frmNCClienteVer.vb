' Declares the controls and class-level state of a Windows Forms credit-note screen, and handles
' the form's construction and disposal. The constructor calls InitializeComponent, which must run
' before any control field is used. The fields after the control list hold per-form values:
' customer identifiers, validation results, payment and pending amounts, the exchange rate,
' tax-authority keys and exemption details. Any method of this partial class can read or change
' them.
Imports System.Web.Script.Serialization

Imports System.Drawing.Printing
Imports System.Web
Imports AccesoLocalDB


Imports System.Math
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Imports FontAwesome.Sharp
Imports System.Net.Mail
Imports System

Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports System.ServiceModel

Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.IO.Compression
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmNCClienteVer
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form releases its own resources even if disposing
        ' the component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. The container is also skipped when it was never created.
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
    ''' WithEvents lets handler methods bind to these controls through Handles clauses. Friend makes
    ''' the controls reachable from anywhere in the same assembly.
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
    ''' A class-level Dim is Private, just like the Private fields below. Starting these strings as
    ''' empty text rather than Nothing lets them be compared and concatenated without a null check.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This flag is a string that starts as "N", not a Boolean, so any test on it must compare
    ''' against the exact text.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    ''' <summary>
    ''' Decimal holds base-10 fractions exactly. For example, 0.1 + 0.2 adds up to exactly 0.3 here,
    ''' where Double would not.
    ''' </summary>
    Dim montoPendienteNuevo As Decimal = 0
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' Neither field has an initializer, so TipoCambioActual starts at 0 and TextToPrint starts as
    ''' Nothing until code assigns them.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String
    Dim vClaveReferencia As String = String.Empty
    Dim vCorreoCliente As String = String.Empty

    Private vIdNotaCredito As Integer = 0
    Private vISNCNueva As Boolean = False

    ''' <summary>
    ''' These start as the text "0" rather than empty, so a check for an empty string will not treat
    ''' them as unset.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim vClaveReferFactura As String = "0"
    ''' <summary>
    ''' Exemption starts inactive, with a zero percentage and empty codes, until code fills in these
    ''' values.
    ''' </summary>
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Public Sub New()
        'Esta llamada es exigida por el diseñador.
        InitializeComponent()
    End Sub

End Class
