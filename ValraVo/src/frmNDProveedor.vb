' Declares the controls and per-instance state of a Windows Forms form, as a designer-marked
' partial class. The constructor builds the controls through InitializeComponent, and Dispose
' releases the components container before handing off to the base form. The private fields hold
' state that lives as long as the form and is shared by its methods: validation results, lookup
' values, exchange rate, print text and tax-exemption details. The imports bring the printing and
' Json.NET namespaces into scope.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.EventArgs


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNDProveedor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the form's methods attach to these controls' events with Handles clauses,
    ''' and Friend makes the controls reachable from other code in the same assembly.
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

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This is a text flag, not a Boolean, and it starts as "N". Comparisons against it must use
    ''' the same letter and casing.
    ''' </summary>
    Dim vindFactNueva As String = "N"

    ''' <summary>
    ''' Each validation result is a Boolean paired with a message. Both start as passing with no
    ''' message, so any check that fails must set both.
    ''' </summary>
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    ''' <summary>
    ''' Decimal keeps money amounts exact. For example, 0.1 + 0.2 gives exactly 0.3, which Double
    ''' would not.
    ''' </summary>
    Dim montoPendienteNuevo As Decimal = 0

    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaNCPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' Neither field has an initializer. TipoCambioActual starts at 0, so anything multiplied by it
    ''' before it is assigned is 0. TextToPrint starts as Nothing, which concatenation with &amp;
    ''' treats as empty, but calling a member on it throws.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String

    'Para factura electrónica
    Dim vClaveReferencia As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim vIdNotaCredito As Integer = 0
    Dim vISNCNueva As Boolean = False

    ''' <summary>
    ''' Both start as the text "0" rather than empty, so a check for an empty string will not see
    ''' them as unset.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"

    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' Integer holds whole percentages only.
    ''' </summary>
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim pantallaOrigen As String = String.Empty

    ''' <summary>
    ''' Control fields stay Nothing until InitializeComponent runs, so it must come before any use
    ''' of them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the container throws.
        Try
            ' When disposing is False, managed components are left alone. The container may be
            ' Nothing if nothing was added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
