' Partial Windows Forms class that declares a few controls, releases designer components on
' disposal, and holds form-level state fields, most of them given defaults. The constructor only
' builds the designer layout.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNDProveedoresVer
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal and only if the container was
            ' created.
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
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents txtDetalleMensaje As TextBox
    Friend WithEvents cmbCondicionImpuesto As ComboBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label54 As Label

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
    ''' <summary>
    ''' These two have no initializer, so they start as 0 and Nothing.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String
    Dim vClaveReferencia As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim vIdNotaCredito As Integer = 0
    Dim vISNCNueva As Boolean = False
    ''' <summary>
    ''' These three default to "0" rather than an empty string.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim vClaveReferFactura As String = "0"


    'NUEVO PROCEDIMIENTO
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' The percentage is an Integer, so only whole numbers can be held.
    ''' </summary>
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
