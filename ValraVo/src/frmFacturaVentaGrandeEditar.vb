' Declares the state and designer-managed controls of a Windows Forms window: private fields with
' starting defaults, WithEvents references to combo boxes, text boxes, labels, buttons and check
' boxes, a constructor that builds the controls, and a Dispose override that releases them. The
' fields are class-level, so every method of the partial class shares one copy per form instance.
' Flags and amounts start at fixed defaults, so the form begins in a known state before any
' handler runs.
Imports System.Data.SqlClient
Imports FontAwesome.Sharp
Imports System.Drawing.Printing


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaVentaGrandeEditar
    Inherits System.Windows.Forms.Form

#Region "Variables Globales"
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""

    ''' <summary>
    ''' A one-letter flag kept as a string starting at "N" rather than a Boolean, so any comparison
    ''' must match the exact text and letter case.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""

    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0

    Dim TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    ''' <summary>
    ''' Int16 limits this day count to the range -32768 to 32767.
    ''' </summary>
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty

    Dim creditoClienteDisponible As Boolean = True
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' These numeric-looking values ("0.000", "1") are held as strings, so any arithmetic needs a
    ''' conversion, and parsing with the current culture depends on its decimal separator.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Dim TipoCambioGlobla As String = "1"

    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim precioVentaDefault As String = ""
    ''' <summary>
    ''' Both start at -1, outside the range of non-negative cash amounts, unlike the other decimals
    ''' here, which start at 0.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

#End Region

#Region "Variables Globales a los Datos del sistema"
    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

#End Region

    ''' <summary>
    ''' InitializeComponent creates the controls, so the control fields below stay Nothing until it
    ''' runs, and any setup that touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form disposal run even if disposing the components container
        ' throws.
        Try
            ' Components are released only on Dispose(True), not during finalization, and only
            ' when the designer created a container.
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
    ''' Because these fields are WithEvents, Handles clauses bind to whatever control a field holds,
    ''' and assigning a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents txtplazocredito As ComboBox
    Friend WithEvents txtCondicionVenta As ComboBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtnombreCliente As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_cambioprecio As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents txtprecio As TextBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents ck_sinCovar As CheckBox
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

End Class
