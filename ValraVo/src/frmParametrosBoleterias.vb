' Declares the controls of a Windows Forms form as Friend WithEvents fields, which lets the
' class's event handlers bind to them through Handles clauses and lets code in the same assembly
' reach them. The form is made of text boxes, check boxes, buttons, labels, group boxes, two grids
' and a picture box, plus two private color strings that all of the class's methods share.
Imports System.ComponentModel
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them detaches its
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label43 As Label
    Friend WithEvents txt_precio_promo_previo As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents txt_precio_sin_iva As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents btn_conf_entradas As Button
    Friend WithEvents GroupBox24 As GroupBox
    Friend WithEvents GroupBox25 As GroupBox
    Friend WithEvents txt_asientos_filas As TextBox
    Friend WithEvents txt_filas As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents txt_descripcion_producto As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents txt_codigo_producto As TextBox
    Friend WithEvents Label51 As Label
    Friend WithEvents DGV_entradas_evento As DataGridView
    Friend WithEvents GroupBox26 As GroupBox
    Friend WithEvents lbl_ruta_url_imagen_detalle As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents pic_url_imagen_detalle As PictureBox
    Friend WithEvents btn_url_imagen_detalle As Button
    Friend WithEvents Label54 As Label
    Friend WithEvents lbl_url_imagen_detalle As Label
    Friend WithEvents txt_id_entrada As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents CBK_activo_entrada As CheckBox
    Friend WithEvents CBK_is_numerada As CheckBox
    Friend WithEvents GroupBox27 As GroupBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents TXT_cantidad_maximo As TextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents GroupBox28 As GroupBox
    Friend WithEvents GroupBox29 As GroupBox
    Friend WithEvents btn_momento_facturacion As Button
    ''' <summary>
    ''' These are two independent CheckBox controls rather than radio buttons, so nothing in these
    ''' declarations stops both from being checked at once.
    ''' </summary>
    Friend WithEvents cbk_facturacion_automatico As CheckBox
    Friend WithEvents cbk_facturacion_manual As CheckBox
    Friend WithEvents btn_desactivar_activar_pares As Button
    Friend WithEvents cbk_asientos_impares As CheckBox
    Friend WithEvents cbk_asientos_pares As CheckBox
    Friend WithEvents GroupBox30 As GroupBox
    Friend WithEvents TXT_fila_sola As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents txt_asiento_solo As TextBox
    Friend WithEvents Label57 As Label
    Friend WithEvents btn_descativar_asiento_especifico As Button
    Friend WithEvents CBK_Activo_asiento_apagado As CheckBox
    Friend WithEvents DGV_Asientos_apagados As DataGridView
    Friend WithEvents lbl_precio_final As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents CBK_Ninguno_masivo As CheckBox

    'Variables para el color
    Dim vHexColor1 As String
    ''' <summary>
    ''' A class-level Dim makes both fields Private, and each holds Nothing until some method
    ''' assigns it.
    ''' </summary>
    Dim vHexColor2 As String

End Class
