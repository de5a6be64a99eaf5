' Holds the per-instance state of a partial form class: customer identification, affiliate limit,
' balance and days, tax exoneration details, validation flags with their response texts, and local
' paid and change amounts. The constructor only builds the designer controls.
Imports FontAwesome.Sharp
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmFacturaRomanaLocal

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Private TextToPrint As String

    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Short = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' Both flags are kept as text starting at "0", not as Boolean values.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"

    ''' <summary>
    ''' The percentage is held as text with three decimals rather than as a Decimal.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"

    Dim creditoClienteDisponible As Boolean = True

    Dim TipoCambioGlobla As String = "1"

    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim precioVentaDefault As String = ""

    Dim vTipoDocumentoEnviado As String

    Dim enviarNotificacionEmailSimplificado As String

    ''' <summary>
    ''' Both start at -1, unlike the other Decimal fields, which start at 0.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before any other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
