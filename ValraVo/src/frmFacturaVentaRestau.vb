' Holds part of the restaurant sales invoice form: its constructor, its disposal of designer
' components, some designer-bound controls and the form-level state that the rest of the class
' reads and writes. The constructor only calls InitializeComponent. The fields hold per-invoice
' state: customer and affiliate data, validation flags with their messages, exoneration details,
' printer settings and payment amounts. Most start at neutral defaults, so a new instance begins
' with no customer, no exoneration and no payment recorded.
Imports System.Data.SqlClient
Imports FontAwesome.Sharp
Imports System.Management 'libreria para mac address
Imports ValraVo.ClsFacturaElectronica.ClaseFactura.DocElectronico.DocElectronico
Imports ValraVo.ClsFacturaElectronica.ClaseFactura.RespuestaHacienda
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Web
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not during finalization. The
            ' Finally block still runs the base Dispose if releasing them throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents chkParaLlevar As CheckBox
    Friend WithEvents tbxObservacionesPedido As TextBox
    Friend WithEvents cbkEsExpress As CheckBox
    Friend WithEvents btnDividirCuenta As Button
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    'Declaracion de varibles
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This is a public text flag rather than a Boolean, so code outside the form can set it. It
    ''' starts as "N".
    ''' </summary>
    Public vindFactNueva As String = "N"

    ''' <summary>
    ''' Each validation flag starts True and is paired with a message string. The pair lets a check
    ''' record both a pass/fail result and the text to show for it.
    ''' </summary>
    Dim validacion As Boolean = True 'bandera para saber si un producto es ICD o PET
    Dim RspuestaValidacion As String = "" 'variable para guardar el mensaje de validacion

    Dim validacionPro As Boolean = True 'bandera para saber si un producto es DOLCE
    Dim RspuestaValidacionPro As String = ""

    Dim PagoguardadoP As Boolean = False

    Public montoPendienteNuevo As Decimal = 0
    Private TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Public vNroDocumento As String
    Dim creditoClienteDisponible As Boolean = True

    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"

    Dim ISW As String = ""
    Dim ISW_is As Boolean = False

    Dim validacionIS As Boolean = True
    Dim RspuestaValidacionIS As String = ""

    Dim validacionProBOTO As Boolean = True
    Dim RspuestaValidacionProBOTO As String = ""

    ''' <summary>
    ''' The discount is kept as text with three decimal places. A customer with no fixed discount
    ''' therefore reads as zero.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Dim TipoCambioGlobla As String = "1"

    Dim ImpresoraDobleFuncion As String = ""
    Dim Impresora1 As String = ""
    Dim Impresora2 As String = ""

    Dim TamanoImpresionCocina As String = ""
    Public id_mesa As String = ""

    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' This is an Integer, so the exoneration percentage holds only whole numbers.
    ''' </summary>
    Private porcentajeExoneracion As Integer = 0
    ''' <summary>
    ''' This stays Nothing until a copy of the invoice details is cached. Code that reads it must
    ''' check for Nothing first.
    ''' </summary>
    Private vDetallesFacturaCopyCache As DataTable = Nothing
    Private vConfigMostrarPedidosFacturaSinConfirmar As Boolean
    Private vConfigMostrarPedidosSinMesaEnlazada As Boolean
    Private vConfigPermitirCambioEstado As Boolean

    Private nombreProductoSeleccionado As String
    Private fechaEmisionExoneracion As String = String.Empty

    Private precioVentaDefault As String = ""

    ''' <summary>
    ''' Both amounts start at -1 rather than 0, because 0 is a valid amount. The negative value
    ''' marks that nothing has been recorded yet.
    ''' </summary>
    Private vPagaConLocal As Decimal = -1
    Private vVueltoLocal As Decimal = -1

End Class
