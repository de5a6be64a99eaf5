<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturaFinalizarPagoLocal
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaFinalizarPagoLocal))
        Me.gbpago = New System.Windows.Forms.GroupBox()
        Me.gbPagoPorPaypal = New System.Windows.Forms.GroupBox()
        Me.btnPaypalPagarAhora = New FontAwesome.Sharp.IconButton()
        Me.btnEnviarWhatsappPagoPaypal = New FontAwesome.Sharp.IconButton()
        Me.btnEnviarMailPaypal = New FontAwesome.Sharp.IconButton()
        Me.cbxTipoPago = New System.Windows.Forms.ComboBox()
        Me.grbTipoDocumento = New System.Windows.Forms.GroupBox()
        Me.chkFactura = New System.Windows.Forms.CheckBox()
        Me.chkTiquete = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblpendite = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblviuelto = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtvoucherpago = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMontoFinal = New System.Windows.Forms.Label()
        Me.txtmontocliente = New System.Windows.Forms.TextBox()
        Me.txtFormaPago = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_pago = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btn_volver = New System.Windows.Forms.Button()
        Me.Btn_pagoCompleto = New System.Windows.Forms.Button()
        Me.Btn_pagarContado = New System.Windows.Forms.Button()
        Me.btn_abrircaja = New System.Windows.Forms.Button()
        Me.gbpago.SuspendLayout()
        Me.gbPagoPorPaypal.SuspendLayout()
        Me.grbTipoDocumento.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbpago
        '
        Me.gbpago.Controls.Add(Me.gbPagoPorPaypal)
        Me.gbpago.Controls.Add(Me.cbxTipoPago)
        Me.gbpago.Controls.Add(Me.grbTipoDocumento)
        Me.gbpago.Controls.Add(Me.Label6)
        Me.gbpago.Controls.Add(Me.lblpendite)
        Me.gbpago.Controls.Add(Me.Label1)
        Me.gbpago.Controls.Add(Me.lblviuelto)
        Me.gbpago.Controls.Add(Me.Label5)
        Me.gbpago.Controls.Add(Me.txtvoucherpago)
        Me.gbpago.Controls.Add(Me.Label3)
        Me.gbpago.Controls.Add(Me.Label2)
        Me.gbpago.Controls.Add(Me.lblMontoFinal)
        Me.gbpago.Controls.Add(Me.txtmontocliente)
        Me.gbpago.Controls.Add(Me.txtFormaPago)
        Me.gbpago.Controls.Add(Me.Label4)
        Me.gbpago.Location = New System.Drawing.Point(22, 22)
        Me.gbpago.Name = "gbpago"
        Me.gbpago.Size = New System.Drawing.Size(348, 416)
        Me.gbpago.TabIndex = 2
        Me.gbpago.TabStop = False
        Me.gbpago.Text = "Gracias por preferirnos"
        '
        'gbPagoPorPaypal
        '
        Me.gbPagoPorPaypal.Controls.Add(Me.btnPaypalPagarAhora)
        Me.gbPagoPorPaypal.Controls.Add(Me.btnEnviarWhatsappPagoPaypal)
        Me.gbPagoPorPaypal.Controls.Add(Me.btnEnviarMailPaypal)
        Me.gbPagoPorPaypal.Location = New System.Drawing.Point(5, 97)
        Me.gbPagoPorPaypal.Margin = New System.Windows.Forms.Padding(2)
        Me.gbPagoPorPaypal.Name = "gbPagoPorPaypal"
        Me.gbPagoPorPaypal.Padding = New System.Windows.Forms.Padding(2)
        Me.gbPagoPorPaypal.Size = New System.Drawing.Size(338, 65)
        Me.gbPagoPorPaypal.TabIndex = 18
        Me.gbPagoPorPaypal.TabStop = False
        Me.gbPagoPorPaypal.Text = "Gestionar Pago Por:"
        Me.gbPagoPorPaypal.Visible = False
        '
        'btnPaypalPagarAhora
        '
        Me.btnPaypalPagarAhora.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnPaypalPagarAhora.IconChar = FontAwesome.Sharp.IconChar.CreditCard
        Me.btnPaypalPagarAhora.IconColor = System.Drawing.Color.Black
        Me.btnPaypalPagarAhora.IconSize = 16
        Me.btnPaypalPagarAhora.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPaypalPagarAhora.Location = New System.Drawing.Point(234, 28)
        Me.btnPaypalPagarAhora.Name = "btnPaypalPagarAhora"
        Me.btnPaypalPagarAhora.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnPaypalPagarAhora.Rotation = 0R
        Me.btnPaypalPagarAhora.Size = New System.Drawing.Size(95, 23)
        Me.btnPaypalPagarAhora.TabIndex = 24
        Me.btnPaypalPagarAhora.Text = "Pagar Ahora"
        Me.btnPaypalPagarAhora.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPaypalPagarAhora.UseVisualStyleBackColor = True
        '
        'btnEnviarWhatsappPagoPaypal
        '
        Me.btnEnviarWhatsappPagoPaypal.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnEnviarWhatsappPagoPaypal.IconChar = FontAwesome.Sharp.IconChar.Whatsapp
        Me.btnEnviarWhatsappPagoPaypal.IconColor = System.Drawing.Color.Black
        Me.btnEnviarWhatsappPagoPaypal.IconSize = 16
        Me.btnEnviarWhatsappPagoPaypal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnviarWhatsappPagoPaypal.Location = New System.Drawing.Point(121, 28)
        Me.btnEnviarWhatsappPagoPaypal.Name = "btnEnviarWhatsappPagoPaypal"
        Me.btnEnviarWhatsappPagoPaypal.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnEnviarWhatsappPagoPaypal.Rotation = 0R
        Me.btnEnviarWhatsappPagoPaypal.Size = New System.Drawing.Size(95, 23)
        Me.btnEnviarWhatsappPagoPaypal.TabIndex = 22
        Me.btnEnviarWhatsappPagoPaypal.Text = "WhatsApp"
        Me.btnEnviarWhatsappPagoPaypal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnviarWhatsappPagoPaypal.UseVisualStyleBackColor = True
        '
        'btnEnviarMailPaypal
        '
        Me.btnEnviarMailPaypal.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnEnviarMailPaypal.IconChar = FontAwesome.Sharp.IconChar.Envelope
        Me.btnEnviarMailPaypal.IconColor = System.Drawing.Color.Black
        Me.btnEnviarMailPaypal.IconSize = 16
        Me.btnEnviarMailPaypal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnviarMailPaypal.Location = New System.Drawing.Point(9, 28)
        Me.btnEnviarMailPaypal.Name = "btnEnviarMailPaypal"
        Me.btnEnviarMailPaypal.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnEnviarMailPaypal.Rotation = 0R
        Me.btnEnviarMailPaypal.Size = New System.Drawing.Size(93, 23)
        Me.btnEnviarMailPaypal.TabIndex = 21
        Me.btnEnviarMailPaypal.Text = "Email"
        Me.btnEnviarMailPaypal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEnviarMailPaypal.UseVisualStyleBackColor = True
        '
        'cbxTipoPago
        '
        Me.cbxTipoPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoPago.FormattingEnabled = True
        Me.cbxTipoPago.Location = New System.Drawing.Point(42, 23)
        Me.cbxTipoPago.Name = "cbxTipoPago"
        Me.cbxTipoPago.Size = New System.Drawing.Size(246, 21)
        Me.cbxTipoPago.TabIndex = 18
        Me.cbxTipoPago.Visible = False
        '
        'grbTipoDocumento
        '
        Me.grbTipoDocumento.Controls.Add(Me.chkFactura)
        Me.grbTipoDocumento.Controls.Add(Me.chkTiquete)
        Me.grbTipoDocumento.Location = New System.Drawing.Point(42, 341)
        Me.grbTipoDocumento.Margin = New System.Windows.Forms.Padding(2)
        Me.grbTipoDocumento.Name = "grbTipoDocumento"
        Me.grbTipoDocumento.Padding = New System.Windows.Forms.Padding(2)
        Me.grbTipoDocumento.Size = New System.Drawing.Size(245, 65)
        Me.grbTipoDocumento.TabIndex = 17
        Me.grbTipoDocumento.TabStop = False
        Me.grbTipoDocumento.Text = "Tipo Documento"
        '
        'chkFactura
        '
        Me.chkFactura.AutoSize = True
        Me.chkFactura.Location = New System.Drawing.Point(114, 42)
        Me.chkFactura.Margin = New System.Windows.Forms.Padding(2)
        Me.chkFactura.Name = "chkFactura"
        Me.chkFactura.Size = New System.Drawing.Size(62, 17)
        Me.chkFactura.TabIndex = 1
        Me.chkFactura.Text = "Factura"
        Me.chkFactura.UseVisualStyleBackColor = True
        '
        'chkTiquete
        '
        Me.chkTiquete.AutoSize = True
        Me.chkTiquete.Checked = True
        Me.chkTiquete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTiquete.Location = New System.Drawing.Point(114, 17)
        Me.chkTiquete.Margin = New System.Windows.Forms.Padding(2)
        Me.chkTiquete.Name = "chkTiquete"
        Me.chkTiquete.Size = New System.Drawing.Size(62, 17)
        Me.chkTiquete.TabIndex = 0
        Me.chkTiquete.Text = "Tiquete"
        Me.chkTiquete.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 247)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 25)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Pendiente:"
        '
        'lblpendite
        '
        Me.lblpendite.AutoSize = True
        Me.lblpendite.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpendite.ForeColor = System.Drawing.Color.Red
        Me.lblpendite.Location = New System.Drawing.Point(15, 273)
        Me.lblpendite.Name = "lblpendite"
        Me.lblpendite.Size = New System.Drawing.Size(25, 25)
        Me.lblpendite.TabIndex = 15
        Me.lblpendite.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(208, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 25)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Vuelto:"
        '
        'lblviuelto
        '
        Me.lblviuelto.AutoSize = True
        Me.lblviuelto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviuelto.ForeColor = System.Drawing.Color.Red
        Me.lblviuelto.Location = New System.Drawing.Point(206, 273)
        Me.lblviuelto.Name = "lblviuelto"
        Me.lblviuelto.Size = New System.Drawing.Size(25, 25)
        Me.lblviuelto.TabIndex = 13
        Me.lblviuelto.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 311)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "N° Voucher:"
        '
        'txtvoucherpago
        '
        Me.txtvoucherpago.Location = New System.Drawing.Point(110, 308)
        Me.txtvoucherpago.MaxLength = 20
        Me.txtvoucherpago.Name = "txtvoucherpago"
        Me.txtvoucherpago.Size = New System.Drawing.Size(178, 20)
        Me.txtvoucherpago.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Monto Cliente:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(120, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 25)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Monto Total:"
        '
        'lblMontoFinal
        '
        Me.lblMontoFinal.AutoSize = True
        Me.lblMontoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMontoFinal.ForeColor = System.Drawing.Color.Red
        Me.lblMontoFinal.Location = New System.Drawing.Point(137, 188)
        Me.lblMontoFinal.Name = "lblMontoFinal"
        Me.lblMontoFinal.Size = New System.Drawing.Size(25, 25)
        Me.lblMontoFinal.TabIndex = 8
        Me.lblMontoFinal.Text = "0"
        '
        'txtmontocliente
        '
        Me.txtmontocliente.Location = New System.Drawing.Point(110, 222)
        Me.txtmontocliente.MaxLength = 9
        Me.txtmontocliente.Name = "txtmontocliente"
        Me.txtmontocliente.Size = New System.Drawing.Size(178, 20)
        Me.txtmontocliente.TabIndex = 2
        '
        'txtFormaPago
        '
        Me.txtFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtFormaPago.FormattingEnabled = True
        Me.txtFormaPago.Location = New System.Drawing.Point(110, 63)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.Size = New System.Drawing.Size(178, 21)
        Me.txtFormaPago.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(42, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Forma Pago:"
        '
        'btn_pago
        '
        Me.btn_pago.Location = New System.Drawing.Point(15, 444)
        Me.btn_pago.Name = "btn_pago"
        Me.btn_pago.Size = New System.Drawing.Size(357, 23)
        Me.btn_pago.TabIndex = 4
        Me.btn_pago.Text = "PAGAR"
        Me.btn_pago.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(15, 470)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(169, 23)
        Me.btnImprimir.TabIndex = 5
        Me.btnImprimir.Text = "IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'btn_volver
        '
        Me.btn_volver.Location = New System.Drawing.Point(15, 500)
        Me.btn_volver.Name = "btn_volver"
        Me.btn_volver.Size = New System.Drawing.Size(357, 23)
        Me.btn_volver.TabIndex = 6
        Me.btn_volver.Text = "VOLVER A FACTURA"
        Me.btn_volver.UseVisualStyleBackColor = True
        '
        'Btn_pagoCompleto
        '
        Me.Btn_pagoCompleto.Location = New System.Drawing.Point(15, 528)
        Me.Btn_pagoCompleto.Name = "Btn_pagoCompleto"
        Me.Btn_pagoCompleto.Size = New System.Drawing.Size(357, 23)
        Me.Btn_pagoCompleto.TabIndex = 7
        Me.Btn_pagoCompleto.Text = "[ F1 ]  PAGAR COMPLETO"
        Me.Btn_pagoCompleto.UseVisualStyleBackColor = True
        '
        'Btn_pagarContado
        '
        Me.Btn_pagarContado.Location = New System.Drawing.Point(15, 555)
        Me.Btn_pagarContado.Name = "Btn_pagarContado"
        Me.Btn_pagarContado.Size = New System.Drawing.Size(357, 23)
        Me.Btn_pagarContado.TabIndex = 8
        Me.Btn_pagarContado.Text = "[ F2 ] FACTURA CREDITO"
        Me.Btn_pagarContado.UseVisualStyleBackColor = True
        '
        'btn_abrircaja
        '
        Me.btn_abrircaja.Location = New System.Drawing.Point(203, 470)
        Me.btn_abrircaja.Name = "btn_abrircaja"
        Me.btn_abrircaja.Size = New System.Drawing.Size(169, 23)
        Me.btn_abrircaja.TabIndex = 9
        Me.btn_abrircaja.Text = "ABRIR CAJA DINERO"
        Me.btn_abrircaja.UseVisualStyleBackColor = True
        '
        'frmFacturaFinalizarPagoLocal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 587)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_abrircaja)
        Me.Controls.Add(Me.Btn_pagarContado)
        Me.Controls.Add(Me.Btn_pagoCompleto)
        Me.Controls.Add(Me.btn_volver)
        Me.Controls.Add(Me.btn_pago)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.gbpago)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFacturaFinalizarPagoLocal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizar Pago - (Conexión Local)"
        Me.gbpago.ResumeLayout(False)
        Me.gbpago.PerformLayout()
        Me.gbPagoPorPaypal.ResumeLayout(False)
        Me.grbTipoDocumento.ResumeLayout(False)
        Me.grbTipoDocumento.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbpago As System.Windows.Forms.GroupBox
    Friend WithEvents txtFormaPago As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMontoFinal As System.Windows.Forms.Label
    Friend WithEvents txtmontocliente As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtvoucherpago As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblviuelto As System.Windows.Forms.Label
    Friend WithEvents btn_pago As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblpendite As System.Windows.Forms.Label
    Friend WithEvents grbTipoDocumento As System.Windows.Forms.GroupBox
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents chkFactura As System.Windows.Forms.CheckBox
    Friend WithEvents chkTiquete As System.Windows.Forms.CheckBox
    Friend WithEvents btn_volver As System.Windows.Forms.Button
    Friend WithEvents Btn_pagoCompleto As System.Windows.Forms.Button
    Friend WithEvents Btn_pagarContado As System.Windows.Forms.Button
    Friend WithEvents cbxTipoPago As System.Windows.Forms.ComboBox
    Friend WithEvents btn_abrircaja As System.Windows.Forms.Button
    Friend WithEvents gbPagoPorPaypal As GroupBox
    Friend WithEvents btnPaypalPagarAhora As FontAwesome.Sharp.IconButton
    Friend WithEvents btnEnviarWhatsappPagoPaypal As FontAwesome.Sharp.IconButton
    Friend WithEvents btnEnviarMailPaypal As FontAwesome.Sharp.IconButton
End Class
