' Declares the designer-managed controls of this Windows Forms form: check boxes, combo boxes,
' text boxes, buttons, group boxes, labels, a link label, a picture box and a grid. It also
' declares three text buffers whose names refer to validation responses. Because the class is
' Partial, every member here is shared with each other part of the same class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParametrosEmpresa
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls Friend WithEvents lets any part of the partial class attach handlers
    ''' with Handles clauses, and lets other code in the same assembly reach them. Assigning a
    ''' different control to one of these fields moves any such handlers to the new instance.
    ''' </summary>
    Friend WithEvents chxActividadPrincipal As CheckBox
    Friend WithEvents CBTipoActividad As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents DGVActividadesEconomicas As DataGridView
    Friend WithEvents tbxIdClienteActividad As TextBox
    Friend WithEvents btnBuscarActividad As Button
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents btnConfigCorreoPersonalizado As Button
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents btnConfiguracionPedidos As Button
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents checkSimplificadoConHacienda As CheckBox
    Friend WithEvents checkSimplificadoSinHacienda As CheckBox
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents btnEmailsRecepcion As Button
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents tbxContrasenaGS As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents tbxSyncpointGS As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents cbxPagoPaypal As ComboBox
    Friend WithEvents lbl_id_cliente_ws As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents lbl_hiper_localiza As LinkLabel
    Friend WithEvents Label41 As Label
    Friend WithEvents lbl_localizacion_actual As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents logoempresaclientes As PictureBox
    Friend WithEvents Label44 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents btn_conf_boleterias As Button
    Friend WithEvents gbConfiguracionEnvioHacienda As GroupBox
    Friend WithEvents Label48 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents lblConfEnvioHacienda As Label
    Friend WithEvents cbxConfiguracionEnvioHacienda As ComboBox
    Friend WithEvents btnHabilitarModConfEnvioHacienda As Button

    ''' <summary>
    ''' Declaring these StringBuilder fields creates no instance, so each starts as Nothing. An
    ''' instance must be constructed before Append or ToString is called on it.
    ''' </summary>
    Private vRespuestaValidacion As System.Text.StringBuilder
    Private vRespuestaValidacionTipoCambio As System.Text.StringBuilder
    Private vRespuestaValidacionHacienda As System.Text.StringBuilder

End Class
