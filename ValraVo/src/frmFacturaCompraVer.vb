' Declares the designer-managed half of a Windows Forms form: its labels, grids, combo boxes,
' buttons and group boxes, plus private state fields with their starting values. The constructor
' runs InitializeComponent before anything else so the controls exist, and Dispose releases the
' component container before the base form is torn down.
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaCompraVer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' The container is disposed only on an explicit dispose, never from the finalizer path
            ' where disposing is False; it may also be Nothing when no component needed a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers declared with Handles attach to these controls; each field is
    ''' Nothing until InitializeComponent assigns it.
    ''' </summary>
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
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents lblHacienda As Label
    Friend WithEvents lblcantND As Label
    Friend WithEvents Label47 As Label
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
    Friend WithEvents btnReversarPago As Button
    Friend WithEvents cbmPorcentaje As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents cmbCondicionImpuesto As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents cmbTipoMensaje As ComboBox
    Friend WithEvents txtDetalleMensaje As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents btnConfirmarRecepcionXML As Button
    Friend WithEvents checkEsGasto As CheckBox
    Friend WithEvents gpboxRecepcionDocumentoXML As GroupBox

    ''' <summary>
    ''' These fields keep the form's working state between event handlers; they start empty, True,
    ''' False or zero, with vindFactNueva set to "N".
    ''' </summary>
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
    ''' Both start as the string "0" rather than empty, so any check against them has to allow for
    ''' that default.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim vCorreoCliente As String = String.Empty
    ''' <summary>
    ''' InitializeComponent must be called first, because any setup added after it relies on the
    ''' controls already existing.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Dim TipoCambioActual As Decimal
    ''' <summary>
    ''' Public fields let other code hand values to the form; id_pago is typed Object and stays
    ''' Nothing until it is set.
    ''' </summary>
    Public id_pago As Object
    Public montoPagoLineaSeleccionada As Decimal
    Private formaPagoNombre As String
End Class
