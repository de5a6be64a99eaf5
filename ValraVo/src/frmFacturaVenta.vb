' Declares part of a Windows Forms sales invoice window: its disposal, a set of event-bound
' controls, and form-wide fields for the current customer, affiliate credit, tax-authority status,
' tax exemption and pricing choices. The fields are plain instance state shared by every method of
' the form, so a value set while handling one event persists until code resets it. The constructor
' builds the controls before any of that state is used.
Imports System.Drawing.Printing
Imports System.ServiceModel
Imports ValraVo.frmCon_ClavesSCC
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports Microsoft.WindowsAzure.Storage.Auth
Imports System.Web.Script.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' Components are released only on explicit disposal; when disposing is False (the
            ' finalizer path), managed objects are left alone.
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
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to one
    ''' of these fields moves its handlers to that control.
    ''' </summary>
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtdesccompra As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents grbdatoslinea As GroupBox
    Friend WithEvents btnAfiliados As Button
    Friend WithEvents lblAfiliado As Label
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btnCambioPrecio As Button
    Friend WithEvents tbxPrecio As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    'VALIDACION DE FACTURAS PENDIENTE
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0
    Dim TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    ''' <summary>
    ''' Int16 caps this day count at 32767.
    ''' </summary>
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty

    Dim vCorreoCliente As String = String.Empty

    Dim creditoClienteDisponible As Boolean = True
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    ''' <summary>
    ''' Held as text, like TipoCambioGlobla below, so it must be parsed before any arithmetic.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Dim TipoCambioGlobla As String = "1"

    'variables globales del catalogo 
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    ''' <summary>
    ''' Integer, so only whole-number percentages can be stored.
    ''' </summary>
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim HabilitarCambioPrecioFacturaClasica As String = String.Empty
    Dim precioVentaDefault As String = ""

    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

    ''' <summary>
    ''' InitializeComponent must run first, because until it does the WithEvents control fields are
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
