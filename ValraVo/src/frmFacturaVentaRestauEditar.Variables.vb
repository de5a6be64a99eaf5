' Holds the per-instance state of this form's partial class: customer and affiliate credit data,
' validation flags with their messages, tax-exoneration details, printer names, table and user
' values, and payment figures. Every field gets a starting value, so each new instance begins from
' the same defaults. Public fields can be set from outside the form. The constructor builds the
' controls, and Dispose releases the designer's component container before the base form cleans
' up.
Imports FontAwesome.Sharp
Partial Public Class frmFacturaVentaRestauEditar
    Inherits Form

    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' This flag is a String holding "N", not a Boolean, so any test on it must match that exact
    ''' text.
    ''' </summary>
    Public vindFactNueva As String = "N"
    Public vNroDocumento As String = ""
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Public montoPendienteNuevo As Decimal = 0
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Int16 = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
    Dim creditoClienteDisponible As Boolean = True
    Dim vverClaveHacienda As String = "0"
    Dim vverEstadoHacienda As String = "0"
    Dim pro1 As String = ""
    Dim pro2 As String = ""
    Dim pro3 As String = ""
    Dim pro4 As String = ""
    Dim pro5 As String = ""
    Dim pro6 As String = ""
    Dim pro7 As String = ""
    Dim pro8 As String = ""
    Dim pro9 As String = ""
    Dim pro10 As String = ""
    Dim pro11 As String = ""
    Dim pro12 As String = ""
    Dim pro13 As String = ""
    Dim pro14 As String = ""
    Dim pro15 As String = ""
    Dim ISW As String = ""
    Dim ISW_is As Boolean = False
    Dim validacionIS As Boolean = True
    Dim RspuestaValidacionIS As String = ""
    Dim validacionProBOTO As Boolean = True
    Dim RspuestaValidacionProBOTO As String = ""
    ''' <summary>
    ''' These numeric defaults are kept as text, so arithmetic on them needs a conversion first.
    ''' </summary>
    Dim desc_fijo_cliente As String = "0.000"
    Dim TipoCambioGlobla As String = "1"
    Dim ImpresoraDobleFuncion As String = ""
    Dim Impresora1 As String = ""
    Dim Impresora2 As String = ""
    Dim TamanoImpresionCocina As String = ""
    Public id_mesa As String = ""
    Public UsuarioVentaGuardado As String = ""
    Public NombreUsuarioVentaGuardado As String = ""
    Public PermitirCargarDetalles As Boolean = True

#Region "Variables para exoneracion de impuesto"
    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty
#End Region

#Region "Precio de venta configurado en la pestaña de precios"
    Dim precioVentaDefault As String = ""
#End Region

    ''' <summary>
    ''' Starting at -1 rather than 0 lets a real amount of 0 be told apart from one never assigned.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1 'Enviar lo que paga con el controlador fiscal/Enviar lo que paga con el controlador fiscal
    Dim vVueltoLocal As Decimal = -1

    Dim vConsultaFacturaPV As Integer = 0
    Dim vConsultaSucursal As String = ""
    Dim vConsultaTerminal As String = ""
    Dim vConsultaLocalizacion As String = ""

    ''' <summary>
    ''' InitializeComponent has to run before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the components throws.
        Try
            ' When disposing is False, managed objects are left alone. The null check covers a
            ' form whose designer created no component container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
