<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaFinalizarPagoCompra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaFinalizarPagoCompra))
        Me.gbpago = New System.Windows.Forms.GroupBox()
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
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnVolver = New System.Windows.Forms.Button()
        Me.btn_pago = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Btn_pagarContado = New System.Windows.Forms.Button()
        Me.Btn_pagoCompleto = New System.Windows.Forms.Button()
        Me.gbpago.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbpago
        '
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
        Me.gbpago.Size = New System.Drawing.Size(338, 237)
        Me.gbpago.TabIndex = 2
        Me.gbpago.TabStop = False
        Me.gbpago.Text = "Pago / Abono Proveedor"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 143)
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
        Me.lblpendite.Location = New System.Drawing.Point(15, 168)
        Me.lblpendite.Name = "lblpendite"
        Me.lblpendite.Size = New System.Drawing.Size(25, 25)
        Me.lblpendite.TabIndex = 15
        Me.lblpendite.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(208, 144)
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
        Me.lblviuelto.Location = New System.Drawing.Point(206, 169)
        Me.lblviuelto.Name = "lblviuelto"
        Me.lblviuelto.Size = New System.Drawing.Size(25, 25)
        Me.lblviuelto.TabIndex = 13
        Me.lblviuelto.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "N° Voucher:"
        '
        'txtvoucherpago
        '
        Me.txtvoucherpago.Location = New System.Drawing.Point(110, 203)
        Me.txtvoucherpago.Name = "txtvoucherpago"
        Me.txtvoucherpago.Size = New System.Drawing.Size(164, 20)
        Me.txtvoucherpago.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Monto Cliente:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(120, 59)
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
        Me.lblMontoFinal.Location = New System.Drawing.Point(137, 84)
        Me.lblMontoFinal.Name = "lblMontoFinal"
        Me.lblMontoFinal.Size = New System.Drawing.Size(97, 25)
        Me.lblMontoFinal.TabIndex = 8
        Me.lblMontoFinal.Text = "1254,22"
        '
        'txtmontocliente
        '
        Me.txtmontocliente.Location = New System.Drawing.Point(110, 118)
        Me.txtmontocliente.Name = "txtmontocliente"
        Me.txtmontocliente.Size = New System.Drawing.Size(164, 20)
        Me.txtmontocliente.TabIndex = 2
        '
        'txtFormaPago
        '
        Me.txtFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtFormaPago.FormattingEnabled = True
        Me.txtFormaPago.Location = New System.Drawing.Point(110, 29)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.Size = New System.Drawing.Size(164, 21)
        Me.txtFormaPago.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(42, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Forma Pago:"
        '
        'btnImprimir
        '
        Me.btnImprimir.Location = New System.Drawing.Point(12, 384)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(357, 23)
        Me.btnImprimir.TabIndex = 6
        Me.btnImprimir.Text = "IMPRIMIR"
        Me.btnImprimir.UseVisualStyleBackColor = True
        Me.btnImprimir.Visible = False
        '
        'btnVolver
        '
        Me.btnVolver.Location = New System.Drawing.Point(12, 414)
        Me.btnVolver.Name = "btnVolver"
        Me.btnVolver.Size = New System.Drawing.Size(357, 23)
        Me.btnVolver.TabIndex = 5
        Me.btnVolver.Text = "VOLVER A FACTURA"
        Me.btnVolver.UseVisualStyleBackColor = True
        '
        'btn_pago
        '
        Me.btn_pago.Location = New System.Drawing.Point(12, 355)
        Me.btn_pago.Name = "btn_pago"
        Me.btn_pago.Size = New System.Drawing.Size(357, 23)
        Me.btn_pago.TabIndex = 4
        Me.btn_pago.Text = "PAGAR"
        Me.btn_pago.UseVisualStyleBackColor = True
        '
        'Btn_pagarContado
        '
        Me.Btn_pagarContado.Location = New System.Drawing.Point(12, 470)
        Me.Btn_pagarContado.Name = "Btn_pagarContado"
        Me.Btn_pagarContado.Size = New System.Drawing.Size(357, 23)
        Me.Btn_pagarContado.TabIndex = 10
        Me.Btn_pagarContado.Text = "[ F2 ] FACTURA CREDITO"
        Me.Btn_pagarContado.UseVisualStyleBackColor = True
        '
        'Btn_pagoCompleto
        '
        Me.Btn_pagoCompleto.Location = New System.Drawing.Point(12, 443)
        Me.Btn_pagoCompleto.Name = "Btn_pagoCompleto"
        Me.Btn_pagoCompleto.Size = New System.Drawing.Size(357, 23)
        Me.Btn_pagoCompleto.TabIndex = 9
        Me.Btn_pagoCompleto.Text = "[ F1 ]  PAGAR COMPLETO"
        Me.Btn_pagoCompleto.UseVisualStyleBackColor = True
        '
        'frmFacturaFinalizarPagoCompra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 503)
        Me.Controls.Add(Me.Btn_pagarContado)
        Me.Controls.Add(Me.Btn_pagoCompleto)
        Me.Controls.Add(Me.btn_pago)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.gbpago)
        Me.Controls.Add(Me.btnVolver)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFacturaFinalizarPagoCompra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizar Pago"
        Me.gbpago.ResumeLayout(False)
        Me.gbpago.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbpago As GroupBox
    Friend WithEvents btnImprimir As Button
    Friend WithEvents btnVolver As Button
    Friend WithEvents txtFormaPago As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblMontoFinal As Label
    Friend WithEvents txtmontocliente As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtvoucherpago As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblviuelto As Label
    Friend WithEvents btn_pago As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents lblpendite As Label
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents Btn_pagarContado As Button
    Friend WithEvents Btn_pagoCompleto As Button
End Class
