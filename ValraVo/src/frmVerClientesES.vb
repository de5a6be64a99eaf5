' Declares the controls of a Windows Forms window (billing text boxes with labels, two buttons,
' two identifier labels, a tooltip, a group box and three price checkboxes) plus two private
' fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVerClientesES
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are declared WithEvents, event handlers can attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Label32 As Label
    Friend WithEvents tbxBillingNombre As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents tbxBillingEstado As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents tbxBillingEmail As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents tbxBillingCiudad As TextBox
    Friend WithEvents tbxBillingApellido As TextBox
    Friend WithEvents tbxBillingPais As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents btnProcesarInfoTiendaVirtual As Button
    Friend WithEvents btnActualizarDatosTiendaVirtual As Button
    Friend WithEvents lblIdTiendaVirtual As Label
    Friend WithEvents lblNombreLocVirtual As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupBox3 As GroupBox
    ''' <summary>
    ''' Check boxes do not clear one another, so any combination of the three can be checked at
    ''' once.
    ''' </summary>
    Friend WithEvents chkPrecioVenta1 As CheckBox
    Friend WithEvents chkPrecioVenta3 As CheckBox
    Friend WithEvents chkPrecioVenta2 As CheckBox

    ''' <summary>
    ''' Without WithEvents this check box cannot be the target of a Handles clause; its events need
    ''' AddHandler.
    ''' </summary>
    Private HeaderCheckBoxFacturas As CheckBox
    ''' <summary>
    ''' Starts at zero; Decimal keeps base-10 amounts exact where Double would round.
    ''' </summary>
    Private MontoTotalFacturasCheck As Decimal

End Class
