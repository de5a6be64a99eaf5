' Declares the form's working state, with every field set to a fixed default when the form is
' created, and a constructor that only builds the designer-generated controls.
Partial Public Class frmFacturaVentaLocalEditar
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N" 'Variable que indica si generar factura nueva o no al emitir


    ''' <summary>
    ''' Each validation flag starts as True with an empty response string, and the Pro pair below
    ''' starts the same way.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Private PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Dim TextToPrint As String

    Private vLimiteAfiliado As Decimal = 0
    Private vSaldoAfiliado As Decimal = 0
    Private vDiasAfiliado As Int16 = 0
    Private vAfiliado As Boolean = False
    Private vCodigoAfiliado As String = String.Empty
    Private vCorreoCliente As String = String.Empty
    Dim creditoClienteDisponible As Boolean = True

    'FE
    Private vverClaveHacienda As String = "0"

    Private vverEstadoHacienda As String = "0"
    Dim desc_fijo_cliente As String = "0.000"
    'Fin FE

    'Moneda Extrangera
    Private TipoCambioGlobla As String = "1"

    ''' <summary>
    ''' Exemption state starts inactive, with empty codes and texts and a zero percentage.
    ''' </summary>
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim precioVentaDefault As String = ""
    ''' <summary>
    ''' Both amounts start at -1 rather than 0, so a real zero amount differs from the starting
    ''' value.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
