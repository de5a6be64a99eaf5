' Declares a Windows Forms window, split across partial class files, that holds a text box, a
' combo box, a progress bar and two labels, plus form-level fields with fixed starting values that
' every method of the class can share. Dispose frees the component container before the base form
' cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmNCProveedorVer
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, the managed component container is not touched.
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
    ''' WithEvents lets handlers declared with Handles in any part of the partial class bind to
    ''' these controls.
    ''' </summary>
    Friend WithEvents txtDetalleMensaje As Windows.Forms.TextBox
    Friend WithEvents cmbCondicionImpuesto As Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As Windows.Forms.ProgressBar
    Friend WithEvents Label54 As Windows.Forms.Label
    Friend WithEvents lblStatus As Windows.Forms.Label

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

    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String
    Dim vClaveReferencia As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim vIdNotaCredito As Integer = 0
    Dim vISNCNueva As Boolean = False
    ''' <summary>
    ''' These three start as the text "0", not empty, so a check for empty text does not see them as
    ''' unset.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim vClaveReferFactura As String = "0"

    Private exoneracionImpuestoActivo As Boolean = False
    Private codigoTipoExoneracion As String = String.Empty
    Private codigoAutorizacionExoneracion As String = String.Empty
    Private nombreInstitucionExoneracion As String = String.Empty
    Private porcentajeExoneracion As Integer = 0
    Private fechaEmisionExoneracion As String = String.Empty

    ''' <summary>
    ''' InitializeComponent must run before any control is used, since WithEvents fields start as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
