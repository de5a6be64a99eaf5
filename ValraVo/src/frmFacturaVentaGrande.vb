' Declares part of a Windows Forms form class: its disposal override, the control fields declared
' WithEvents, and class-level state fields with their starting values. The constructor calls
' InitializeComponent before anything else, because the WithEvents control fields stay Nothing
' until controls are assigned to them. All the state fields are class-level, so every method of
' the class can read and change them.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFacturaVentaGrande
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes base disposal run even if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. The Nothing check covers a form that has no component container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents lblHacienda As Label
    Friend WithEvents btn_pantallanueva As Button
    Friend WithEvents btn_cerrarf As Button
    Friend WithEvents btn_cambioprecio As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents txtprecio As TextBox
    Friend WithEvents cbk_exonerarimp As CheckBox
    Friend WithEvents btn_newcliente As Button
    Friend WithEvents ck_sinCovar As CheckBox
    Friend WithEvents Btn_actualziar_estado As Button
    Friend WithEvents btn_buscar_otras_sucr As Button
    Friend WithEvents lblExoneracionActiva As Label
    Friend WithEvents btnAgregarExoneracion As Button
    Friend WithEvents CBActividadEconomica As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents btn_traerpeso As Button
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    ''' <summary>
    ''' Client identification values start as empty strings instead of Nothing, so string operations
    ''' on them do not fail before they are set.
    ''' </summary>
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' A one-character flag that starts as "N".
    ''' </summary>
    Dim vindFactNueva As String = "N"

    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""

    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""

    Private PagoguardadoP As Boolean = False

    Dim montoPendienteNuevo As Decimal = 0.0

    Dim TextToPrint As String

    Private vLimiteAfiliado As Decimal = 0, vSaldoAfiliado As Decimal = 0
    Private vDiasAfiliado As Int16 = 0
    Private vAfiliado As Boolean = False
    Private vCodigoAfiliado As String = String.Empty
    Private vCorreoCliente As String = String.Empty

    Private vverClaveHacienda As String = "0"
    Private vverEstadoHacienda As String = "0"

    ''' <summary>
    ''' This stays a string with three decimals, not a Decimal, so any arithmetic must parse it
    ''' first.
    ''' </summary>
    Private desc_fijo_cliente As String = "0.000"
    Private creditoClienteDisponible As Boolean = True
    ''' <summary>
    ''' The exchange rate starts as the text "1", so a value taken from it multiplies by one until
    ''' it is changed.
    ''' </summary>
    Private TipoCambioGlobla As String = "1"

    Dim exoneracionImpuestoActivo As Boolean = False
    Dim codigoTipoExoneracion As String = String.Empty
    Dim codigoAutorizacionExoneracion As String = String.Empty
    Dim nombreInstitucionExoneracion As String = String.Empty
    Dim porcentajeExoneracion As Integer = 0
    Dim fechaEmisionExoneracion As String = String.Empty

    Dim precioVentaDefault As String = ""

    ''' <summary>
    ''' These start at -1, which no non-negative amount can equal, so a value of 0 here means
    ''' something was actually set.
    ''' </summary>
    Dim vPagaConLocal As Decimal = -1
    Dim vVueltoLocal As Decimal = -1

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
