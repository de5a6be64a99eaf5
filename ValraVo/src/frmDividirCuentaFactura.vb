' Declares the controls and public state fields of a Windows Forms partial class whose layout is
' built by InitializeComponent. Callers can assign the public fields before showing the form or
' read them afterwards. The class also releases its component container when the form is disposed.
Imports System.Data.SqlClient
Imports System.Web
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents so that Handles clauses elsewhere in the partial class can
    ''' attach to their events.
    ''' </summary>
    Friend WithEvents lblimpuestosOM As Label
    Friend WithEvents lblmonedaExtrangera As Label
    Friend WithEvents lblsubtotal2OM As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lbldescuentosOM As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lblsubtotal1OM As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lbltotaltotal As Label
    Friend WithEvents lblimpuestos As Label
    Friend WithEvents lblsubtotal2 As Label
    Friend WithEvents lbldescuentos As Label
    Friend WithEvents lblsubtotal1 As Label
    Friend WithEvents btnImpuestoServ As Button
    Friend WithEvents btnTicketHacienda As Button
    Friend WithEvents btnImprimir As Button
    Friend WithEvents btEnviarHacienda As Button
    Friend WithEvents lblHacienda As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtcopiaCorreo As TextBox
    Friend WithEvents btnenviaremail As Button
    Friend WithEvents btnNuevaDivision As Button

    ''' <summary>
    ''' Public fields do no validation, so any code holding the form can overwrite them at any time.
    ''' </summary>
    Public id_mesa As String
    Public id_facturaPVPadre As Integer 'numero interno
    Public id_tipoidentificacion As String = ""
    Public identificacion_cliente As String = ""
    Public desc_fijo_cliente As String
    Public id_condicion_venta As String
    Public plazo_credito As Integer
    Public id_medio_pago As String
    Public id_moneda As String
    Public tipo_cambio As Decimal
    ''' <summary>
    ''' A Dim field at class level is Private and starts as True.
    ''' </summary>
    Dim creditoClienteDisponible As Boolean = True
    Public vAfiliado As Boolean
    Public vCodigoAfiliado As String
    Public vLimiteAfiliado As Decimal
    Public vSaldoAfiliado As Decimal

    Public copiaCorreo As String
    Public nombreCliente As String

    ''' <summary>
    ''' These two string fields start as "0" rather than empty.
    ''' </summary>
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Public vCorreoCliente As String

    Public ActividadEconomica As String
    Public id_facturaPVNueva As Integer
    Public vIndFacturaDividida As String = "N"

    Public montoPendienteNuevo As Decimal = 0

    Public id_condicion_venta_nueva As String
    Public plazo_credito_nueva As Integer
    Public id_medio_pago_nueva As String
    Public id_moneda_nueva As String
    Public tipo_cambio_nueva As Decimal
    Public ActividadEconomica_nueva As String

    Public id_tipoidentificacion_nueva As String
    Public identificacion_cliente_nueva As String

    ''' <summary>
    ''' This field is a Decimal starting at 0, whereas desc_fijo_cliente is a String, so moving a
    ''' value between them needs a conversion.
    ''' </summary>
    Public desc_fijo_cliente_nueva As Decimal = 0

    Dim fechaEmisionExoneracion As String = String.Empty
    Dim clienteBuscado As Boolean = False
    Public PagoguardadoP As Boolean = False
    Public DTFacturaPadre As DataTable
    Public DTFacturaNueva As DataTable
    Dim RspuestaValidacionPro As String = ""
    Dim ISW As String = ""
    Dim ISW_is As Boolean = False
    ''' <summary>
    ''' This field is typed Object and holds a boxed True, so any kind of value can be assigned to
    ''' it later.
    ''' </summary>
    Dim mostrarMsjCierreVentana As Object = True
    Dim vPagaConLocal As Decimal = 0
    Dim vVueltoLocal As Decimal = 0

    ''' <summary>
    ''' The WithEvents controls stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are disposed only on explicit disposal. The finalizer path passes False
            ' and skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
