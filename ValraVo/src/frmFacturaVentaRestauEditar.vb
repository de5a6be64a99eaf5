Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports System.Data
Imports ValraVo.reportfacturaresA

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAgregarExoneracion As System.Windows.Forms.Button
    Friend WithEvents CBActividadEconomica As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cbkEsExpress As System.Windows.Forms.CheckBox
    Friend WithEvents chkParaLlevar As System.Windows.Forms.CheckBox
    Friend WithEvents tbxObservacionesPedido As System.Windows.Forms.TextBox
    Friend WithEvents btnDividirCuenta As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btn_traerpeso As System.Windows.Forms.Button
    Friend WithEvents chkPrecioVenta3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrecioVenta2 As System.Windows.Forms.CheckBox

    'VARIABLES USADAS PARA EL ENVIO DE LA FACTURA VENTA, CUANDO ESTA RELACIONADA CON UNA CITA, EN EHOTEL
    Dim TextToPrint As String

    'el id_mesa, se declara en public, con el fin de ser accesible desde InicioSesion.Efecta para aseginar en la select

    ''' <summary>
    ''' Stays Nothing until assigned, so reading its rows before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private vDetallesFacturaCopyCache As DataTable
    Private vConfigMostrarPedidosFacturaSinConfirmar As Boolean
    Private vConfigMostrarPedidosSinMesaEnlazada As Boolean
    Private vConfigPermitirCambioEstado As Boolean

    'Variable private para determinar si se desea guardar un pedido relacionado a un producto seleccionado
    Private nombreProductoSeleccionado As String

    'Variables usadas para el guardado interno como "reemplazo" de la tabla Facturasventa_pagos
    'Variables temporales de venta (Para validar terminal-local)
End Class
