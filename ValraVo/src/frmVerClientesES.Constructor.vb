' Holds the shared state for this form's partial class: validation flags paired with their message
' strings for client, phone and address data, a DataSet, counters for invoice checkboxes, and
' credit-change authorization settings. The constructor builds the controls, and Dispose releases
' them.
Imports System.ComponentModel
Imports System.Web.Script.Serialization
Imports FontAwesome.Sharp
Imports Newtonsoft.Json

Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    Dim frmEditar As Boolean = False
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""
    Dim validacionTelefono As Boolean = True
    Dim RspuestaValidacionTelefono As String = ""
    Dim validacionDirecciones As Boolean = True
    Dim RspuestaValidacionDirecciones As String = ""
    Dim dsGlobal = New DataSet
    ''' <summary>
    ''' Total and checked counts of the invoice checkboxes, with a flag for a header-checkbox click.
    ''' </summary>
    Dim TotalCheckBoxesFacturas As Integer = 0
    Dim TotalCheckedCheckBoxesFacturas As Integer = 0
    Dim IsHeaderCheckBoxClickedFacturas As Boolean = False
    Dim guardarClienteSinDireccion As Boolean = False
    Dim guardarClienteSinTelefono As Boolean = False
    Dim rolCambioCreditoCliente As String = ""
    Dim tipoAutorizacionCreditoClientes As String = ""
    Dim autorizadoCambioCredito As Boolean = True
    Dim desdeTiendaVirtual As Boolean = False
    ''' <summary>
    ''' Public, so code outside the class can read it.
    ''' </summary>
    Public guardadoCorrectamente As Boolean = True
    Public volverListadoClientes As Boolean = False

    'Requerido por el Diseñador de Windows Forms

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' Components are disposed only when disposing is True, and only if the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
