<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaFinalizarPagoMasivo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaFinalizarPagoMasivo))
        Me.gbpago = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtvoucherpago = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblpendite = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblviuelto = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMontoFinal = New System.Windows.Forms.Label()
        Me.txtmontocliente = New System.Windows.Forms.TextBox()
        Me.txtFormaPago = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_pago = New System.Windows.Forms.Button()
        Me.btnPagarCompleto = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.gbpago.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbpago
        '
        Me.gbpago.Controls.Add(Me.Label5)
        Me.gbpago.Controls.Add(Me.txtvoucherpago)
        Me.gbpago.Controls.Add(Me.Label6)
        Me.gbpago.Controls.Add(Me.lblpendite)
        Me.gbpago.Controls.Add(Me.Label1)
        Me.gbpago.Controls.Add(Me.lblviuelto)
        Me.gbpago.Controls.Add(Me.Label3)
        Me.gbpago.Controls.Add(Me.Label2)
        Me.gbpago.Controls.Add(Me.lblMontoFinal)
        Me.gbpago.Controls.Add(Me.txtmontocliente)
        Me.gbpago.Controls.Add(Me.txtFormaPago)
        Me.gbpago.Controls.Add(Me.Label4)
        Me.gbpago.Location = New System.Drawing.Point(29, 27)
        Me.gbpago.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbpago.Name = "gbpago"
        Me.gbpago.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbpago.Size = New System.Drawing.Size(504, 289)
        Me.gbpago.TabIndex = 2
        Me.gbpago.TabStop = False
        Me.gbpago.Text = "Gracias por preferirnos"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(53, 246)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "N° Voucher:"
        '
        'txtvoucherpago
        '
        Me.txtvoucherpago.Location = New System.Drawing.Point(147, 242)
        Me.txtvoucherpago.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtvoucherpago.MaxLength = 20
        Me.txtvoucherpago.Name = "txtvoucherpago"
        Me.txtvoucherpago.Size = New System.Drawing.Size(270, 22)
        Me.txtvoucherpago.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 176)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 31)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Pendiente:"
        '
        'lblpendite
        '
        Me.lblpendite.AutoSize = True
        Me.lblpendite.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpendite.ForeColor = System.Drawing.Color.Red
        Me.lblpendite.Location = New System.Drawing.Point(8, 208)
        Me.lblpendite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpendite.Name = "lblpendite"
        Me.lblpendite.Size = New System.Drawing.Size(30, 31)
        Me.lblpendite.TabIndex = 15
        Me.lblpendite.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(254, 177)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 31)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Vuelto:"
        '
        'lblviuelto
        '
        Me.lblviuelto.AutoSize = True
        Me.lblviuelto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviuelto.ForeColor = System.Drawing.Color.Red
        Me.lblviuelto.Location = New System.Drawing.Point(259, 208)
        Me.lblviuelto.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblviuelto.Name = "lblviuelto"
        Me.lblviuelto.Size = New System.Drawing.Size(30, 31)
        Me.lblviuelto.TabIndex = 13
        Me.lblviuelto.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(43, 149)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Monto Cliente:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(53, 82)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 31)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Monto Total:"
        '
        'lblMontoFinal
        '
        Me.lblMontoFinal.AutoSize = True
        Me.lblMontoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMontoFinal.ForeColor = System.Drawing.Color.Red
        Me.lblMontoFinal.Location = New System.Drawing.Point(256, 82)
        Me.lblMontoFinal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMontoFinal.Name = "lblMontoFinal"
        Me.lblMontoFinal.Size = New System.Drawing.Size(30, 31)
        Me.lblMontoFinal.TabIndex = 8
        Me.lblMontoFinal.Text = "0"
        '
        'txtmontocliente
        '
        Me.txtmontocliente.Location = New System.Drawing.Point(147, 145)
        Me.txtmontocliente.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtmontocliente.MaxLength = 15
        Me.txtmontocliente.Name = "txtmontocliente"
        Me.txtmontocliente.Size = New System.Drawing.Size(270, 22)
        Me.txtmontocliente.TabIndex = 2
        '
        'txtFormaPago
        '
        Me.txtFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtFormaPago.FormattingEnabled = True
        Me.txtFormaPago.Location = New System.Drawing.Point(147, 36)
        Me.txtFormaPago.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.Size = New System.Drawing.Size(270, 24)
        Me.txtFormaPago.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(56, 39)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Forma Pago:"
        '
        'btn_pago
        '
        Me.btn_pago.Location = New System.Drawing.Point(29, 324)
        Me.btn_pago.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_pago.Name = "btn_pago"
        Me.btn_pago.Size = New System.Drawing.Size(504, 28)
        Me.btn_pago.TabIndex = 4
        Me.btn_pago.Text = "PAGAR"
        Me.btn_pago.UseVisualStyleBackColor = True
        '
        'btnPagarCompleto
        '
        Me.btnPagarCompleto.Location = New System.Drawing.Point(29, 359)
        Me.btnPagarCompleto.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPagarCompleto.Name = "btnPagarCompleto"
        Me.btnPagarCompleto.Size = New System.Drawing.Size(504, 28)
        Me.btnPagarCompleto.TabIndex = 5
        Me.btnPagarCompleto.Text = "PAGAR COMPLETO"
        Me.btnPagarCompleto.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(29, 395)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(504, 28)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "CANCELAR"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'frmFacturaFinalizarPagoMasivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 442)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnPagarCompleto)
        Me.Controls.Add(Me.btn_pago)
        Me.Controls.Add(Me.gbpago)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFacturaFinalizarPagoMasivo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizar Pago"
        Me.gbpago.ResumeLayout(False)
        Me.gbpago.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbpago As GroupBox
    Friend WithEvents txtFormaPago As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblMontoFinal As Label
    Friend WithEvents txtmontocliente As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblviuelto As Label
    Friend WithEvents btn_pago As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents lblpendite As Label
    Friend WithEvents btnPagarCompleto As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents txtvoucherpago As TextBox
End Class
