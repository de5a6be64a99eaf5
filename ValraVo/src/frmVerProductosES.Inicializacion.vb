' Holds the product form's state and lifetime setup. It declares validation flags, the earlier
' purchase price and stock kept as text, the unit-of-measure code lists and public role switches.
' It also has the constructor that calls InitializeComponent and the Dispose override that
' releases the component container.
Imports System.ServiceModel
Imports FentabexWSProductosBaseV30
Imports FentabexWSEmpresaBaseV40
Imports FentabexWSMovimientosV40
Imports FontAwesome.Sharp
Imports System.Web.Script.Serialization
Imports System.Web.UI
Imports Newtonsoft.Json

Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim frmEditar As Boolean = False
    Dim validacion As Boolean = True

    Dim validacionImpuestos As Boolean = True
    Dim validacionDesc As Boolean = True
    Dim RspuestaValidacion As String = ""
    ''' <summary>
    ''' Previous values are kept as text and start at "0" rather than empty.
    ''' </summary>
    Dim PrecioCompraAnterior As String = "0"
    Dim ExistenciaAnterior As String = "0"

    Public formularioSender As String = ""

    Dim LocalidadesAplicarCambioPrecio As New List(Of String)

    ''' <summary>
    ''' Both lists start with the same nine codes but are separate instances, so changing one leaves
    ''' the other unchanged.
    ''' </summary>
    Dim UnidadesMedidaComoServicios As New List(Of String) From {"1", "2", "3", "4", "5", "6", "7", "8", "26"}
    Dim UnidadesMedidaComoMercancia As New List(Of String) From {"1", "2", "3", "4", "5", "6", "7", "8", "26"}

    Dim flag = False
    Public RecepcionAutomaticaDocumentosPorEmail As Boolean = False

    Public RolAdminNOPuedeEditarHomologaciones As Boolean = False

    Public RolAdminPuedeEditarHomologaciones As Boolean = False

    Public RolAdminEditaHomologacionesPorLocalizacion As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' The container is released only on an explicit dispose, and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
