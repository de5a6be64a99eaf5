' Designer half of a partial Windows Forms form. The constructor builds the controls, and Dispose
' releases the component container before the base form. The rest of the class is state. Some
' flags record whether products, categories or clients have been loaded and where the data came
' from. A set of four fields tracks the header checkbox of each of six grids: products, categories
' and clients, each in a parent and a store variant.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTiendaVirtualProductos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Public UrlTiendaVirtual As String = ""
    Public ProductosPVCargadosEnGrilla As Boolean = False
    Public CategoriasPVCargadosEnGrilla As Boolean = False
    Public ClientesPVCargadosEnGrilla As Boolean = False
    ''' <summary>
    ''' Declared without As, so these hold a Boolean inside an Object.
    ''' </summary>
    Public DatosCargadosDesdeTienda = False
    Public DatosCargadosDesdePVIntermedia = False

    ''' <summary>
    ''' Each four-field group tracks one grid: its header checkbox, how many rows are checked, how
    ''' many rows there are, and whether a header click is in progress. Counts start at zero.
    ''' </summary>
    Private HeaderCheckBoxProductosPadre As CheckBox = Nothing
    Private TotalCheckedCheckBoxesProductosPadre As Integer = 0
    Private TotalCheckBoxesProductosPadre As Integer = 0
    Private IsHeaderCheckBoxClickedProductosPadre As Boolean = False

    Private HeaderCheckBoxProductosTienda As CheckBox = Nothing
    Private TotalCheckedCheckBoxesProductosTienda As Integer = 0
    Private TotalCheckBoxesProductosTienda As Integer = 0
    Private IsHeaderCheckBoxClickedProductosTienda As Boolean = False


    Private HeaderCheckBoxCategoriasPadre As CheckBox = Nothing
    Private TotalCheckedCheckBoxesCategoriasPadre As Integer = 0
    Private TotalCheckBoxesCategoriasPadre As Integer = 0
    Private IsHeaderCheckBoxClickedCategoriasPadre As Boolean = False

    Private HeaderCheckBoxCategoriasTienda As CheckBox = Nothing
    Private TotalCheckedCheckBoxesCategoriasTienda As Integer = 0
    Private TotalCheckBoxesCategoriasTienda As Integer = 0
    Private IsHeaderCheckBoxClickedCategoriasTienda As Boolean = False


    Private HeaderCheckBoxClientesPadre As CheckBox = Nothing
    Private TotalCheckedCheckBoxesClientesPadre As Integer = 0
    Private TotalCheckBoxesClientesPadre As Integer = 0
    Private IsHeaderCheckBoxClickedClientesPadre As Boolean = False

    Private HeaderCheckBoxClientesTienda As CheckBox = Nothing
    Private TotalCheckedCheckBoxesClientesTienda As Integer = 0
    Private TotalCheckBoxesClientesTienda As Integer = 0
    Private IsHeaderCheckBoxClickedClientesTienda As Boolean = False
    Public filtrosBase As New Filtros
    ''' <summary>
    ''' Dim at class level makes these Private, and without As they are Object.
    ''' </summary>
    Dim EditoDatosDeFila = False
    Dim ControlaStock = True
    Public MonedaTiendaSeleccionada As String = "CRC"
    Private TabControlActual As String = "Productos"

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
