' Declares the controls and form-level state of a designer-generated Windows Forms window, which
' is split across partial class files. The constructor builds the controls through
' InitializeComponent, and the state fields start with the defaults set here. Dispose releases the
' components container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any method with a matching Handles clause is
    ''' attached to the control's events as soon as the field is assigned.
    ''' </summary>
    Friend WithEvents Label21 As Label
    Friend WithEvents lblmontoPE As Label
    Friend WithEvents s As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblmontoFac As Label
    Friend WithEvents e As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lbldias As Label
    Friend WithEvents lblfechaPago As Label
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
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtobservacionNC As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents CBMotivosNC As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtFormaPago As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txt_n_nc As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents grbdatoslinea As GroupBox
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents btn_buscar As Button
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
    Friend WithEvents lblclavereferencia As Label
    Friend WithEvents lblHacienda As Label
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

    ''' <summary>
    ''' Class-level Dim fields are Private. Their initializers run inside New before
    ''' InitializeComponent, so every default here is set before any control exists.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This flag is a one-letter string that starts as "N", not a Boolean.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    ''' <summary>
    ''' Both validation flags start True with empty response text, so the form begins with no
    ''' failure recorded.
    ''' </summary>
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
    ''' With no initializer, TipoCambioActual starts at 0 and TextToPrint starts as Nothing, so code
    ''' that divides by or reads them early sees those values.
    ''' </summary>
    Dim TipoCambioActual As Decimal
    Dim TextToPrint As String
    Dim vClaveReferencia As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim vIdNotaCredito As Integer = 0
    Dim vISNCNueva As Boolean = False
    ''' <summary>
    ''' These start as the string "0", not empty, which any check for "not yet set" must match.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' Exoneration starts off, with empty codes and a 0 percentage. Because the percentage is an
    ''' Integer, it cannot hold a fractional value.
    ''' </summary>
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because each one is
    ''' Nothing until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the components throws.
        Try
            ' The components container is disposed only on an explicit Dispose call, never from
            ' the finalizer path, and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
