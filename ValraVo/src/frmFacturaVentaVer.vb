' Holds the state for a form that shows a sales invoice: customer, affiliate, query and payment
' fields with their starting defaults, plus a constructor that builds the form's controls.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Web
Partial Public Class frmFacturaVentaVer

#Region "declaracion de variables"
    ' Declaración de variables

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0.0
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""
    ''' <summary>
    ''' These two have no initializer, so the Decimal starts at 0 and the String starts as Nothing.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String

    Dim vLimiteAfiliado As Decimal = 0.0
    Dim vSaldoAfiliado As Decimal = 0.0
    Dim vDiasAfiliado As Short = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty

    Dim vCorreoCliente As String = String.Empty
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' This is declared without a type, so it is an Object and takes any value.
    ''' </summary>
    Public id_pago
    Public montoPagoLineaSeleccionada As Decimal
    Private formaPagoNombre As String

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, so the designer's controls exist before other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both start at -1, which is below any zero or positive amount.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

End Class
