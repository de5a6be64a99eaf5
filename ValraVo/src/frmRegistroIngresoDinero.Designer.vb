<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistroIngresoDinero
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistroIngresoDinero))
        Me.gruDatoscliente = New System.Windows.Forms.GroupBox()
        Me.lblmonedaExtranger = New System.Windows.Forms.Label()
        Me.lblsubtotal1OM = New System.Windows.Forms.Label()
        Me.lbl_id_asiganado = New System.Windows.Forms.Label()
        Me.cbactivo = New System.Windows.Forms.CheckBox()
        Me.txtmonto = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txttipocambio = New System.Windows.Forms.TextBox()
        Me.txtmondeda = New System.Windows.Forms.ComboBox()
        Me.txtmedioPago = New System.Windows.Forms.ComboBox()
        Me.txtobservaciones = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtmotivo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEmitir = New System.Windows.Forms.Button()
        Me.gruDatoscliente.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatoscliente
        '
        Me.gruDatoscliente.Controls.Add(Me.lblmonedaExtranger)
        Me.gruDatoscliente.Controls.Add(Me.lblsubtotal1OM)
        Me.gruDatoscliente.Controls.Add(Me.lbl_id_asiganado)
        Me.gruDatoscliente.Controls.Add(Me.cbactivo)
        Me.gruDatoscliente.Controls.Add(Me.txtmonto)
        Me.gruDatoscliente.Controls.Add(Me.Label2)
        Me.gruDatoscliente.Controls.Add(Me.txttipocambio)
        Me.gruDatoscliente.Controls.Add(Me.txtmondeda)
        Me.gruDatoscliente.Controls.Add(Me.txtmedioPago)
        Me.gruDatoscliente.Controls.Add(Me.txtobservaciones)
        Me.gruDatoscliente.Controls.Add(Me.Label7)
        Me.gruDatoscliente.Controls.Add(Me.txtmotivo)
        Me.gruDatoscliente.Controls.Add(Me.Label5)
        Me.gruDatoscliente.Controls.Add(Me.Label6)
        Me.gruDatoscliente.Controls.Add(Me.Label4)
        Me.gruDatoscliente.Controls.Add(Me.Label1)
        Me.gruDatoscliente.Location = New System.Drawing.Point(12, 12)
        Me.gruDatoscliente.Name = "gruDatoscliente"
        Me.gruDatoscliente.Size = New System.Drawing.Size(359, 228)
        Me.gruDatoscliente.TabIndex = 0
        Me.gruDatoscliente.TabStop = False
        Me.gruDatoscliente.Text = "Registro de Ingreso"
        '
        'lblmonedaExtranger
        '
        Me.lblmonedaExtranger.AutoSize = True
        Me.lblmonedaExtranger.Location = New System.Drawing.Point(295, 71)
        Me.lblmonedaExtranger.Name = "lblmonedaExtranger"
        Me.lblmonedaExtranger.Size = New System.Drawing.Size(28, 13)
        Me.lblmonedaExtranger.TabIndex = 21
        Me.lblmonedaExtranger.Text = "Mod"
        '
        'lblsubtotal1OM
        '
        Me.lblsubtotal1OM.AutoSize = True
        Me.lblsubtotal1OM.Location = New System.Drawing.Point(211, 70)
        Me.lblsubtotal1OM.Name = "lblsubtotal1OM"
        Me.lblsubtotal1OM.Size = New System.Drawing.Size(13, 13)
        Me.lblsubtotal1OM.TabIndex = 20
        Me.lblsubtotal1OM.Text = "0"
        '
        'lbl_id_asiganado
        '
        Me.lbl_id_asiganado.AutoSize = True
        Me.lbl_id_asiganado.Location = New System.Drawing.Point(186, 17)
        Me.lbl_id_asiganado.Name = "lbl_id_asiganado"
        Me.lbl_id_asiganado.Size = New System.Drawing.Size(13, 13)
        Me.lbl_id_asiganado.TabIndex = 19
        Me.lbl_id_asiganado.Text = "0"
        '
        'cbactivo
        '
        Me.cbactivo.AutoSize = True
        Me.cbactivo.Location = New System.Drawing.Point(88, 190)
        Me.cbactivo.Name = "cbactivo"
        Me.cbactivo.Size = New System.Drawing.Size(107, 17)
        Me.cbactivo.TabIndex = 17
        Me.cbactivo.Text = "Reversar Ingreso"
        Me.cbactivo.UseVisualStyleBackColor = True
        '
        'txtmonto
        '
        Me.txtmonto.Location = New System.Drawing.Point(89, 67)
        Me.txtmonto.Name = "txtmonto"
        Me.txtmonto.Size = New System.Drawing.Size(80, 20)
        Me.txtmonto.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(49, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Monto:"
        '
        'txttipocambio
        '
        Me.txttipocambio.Enabled = False
        Me.txttipocambio.Location = New System.Drawing.Point(254, 116)
        Me.txttipocambio.Name = "txttipocambio"
        Me.txttipocambio.Size = New System.Drawing.Size(80, 20)
        Me.txttipocambio.TabIndex = 13
        '
        'txtmondeda
        '
        Me.txtmondeda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmondeda.FormattingEnabled = True
        Me.txtmondeda.Location = New System.Drawing.Point(90, 116)
        Me.txtmondeda.Name = "txtmondeda"
        Me.txtmondeda.Size = New System.Drawing.Size(83, 21)
        Me.txtmondeda.TabIndex = 4
        '
        'txtmedioPago
        '
        Me.txtmedioPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtmedioPago.FormattingEnabled = True
        Me.txtmedioPago.Location = New System.Drawing.Point(90, 91)
        Me.txtmedioPago.Name = "txtmedioPago"
        Me.txtmedioPago.Size = New System.Drawing.Size(164, 21)
        Me.txtmedioPago.TabIndex = 3
        '
        'txtobservaciones
        '
        Me.txtobservaciones.Location = New System.Drawing.Point(89, 143)
        Me.txtobservaciones.Multiline = True
        Me.txtobservaciones.Name = "txtobservaciones"
        Me.txtobservaciones.Size = New System.Drawing.Size(245, 40)
        Me.txtobservaciones.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Observaciones:"
        '
        'txtmotivo
        '
        Me.txtmotivo.Location = New System.Drawing.Point(89, 43)
        Me.txtmotivo.Name = "txtmotivo"
        Me.txtmotivo.Size = New System.Drawing.Size(245, 20)
        Me.txtmotivo.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(187, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tipo Cambio:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Moneda:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Medio Pago:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Motivo:"
        '
        'btnEmitir
        '
        Me.btnEmitir.Location = New System.Drawing.Point(14, 250)
        Me.btnEmitir.Name = "btnEmitir"
        Me.btnEmitir.Size = New System.Drawing.Size(357, 23)
        Me.btnEmitir.TabIndex = 3
        Me.btnEmitir.Text = "REGISTRAR | EMITIR"
        Me.btnEmitir.UseVisualStyleBackColor = True
        '
        'frmRegistroIngresoDinero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 283)
        Me.Controls.Add(Me.btnEmitir)
        Me.Controls.Add(Me.gruDatoscliente)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegistroIngresoDinero"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ingreso | Entradas Dinero"
        Me.gruDatoscliente.ResumeLayout(False)
        Me.gruDatoscliente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gruDatoscliente As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtmotivo As TextBox
    Friend WithEvents txtobservaciones As TextBox
    Friend WithEvents txttipocambio As TextBox
    Friend WithEvents txtmondeda As ComboBox
    Friend WithEvents txtmedioPago As ComboBox
    Friend WithEvents btnEmitir As Button
    Friend WithEvents txtmonto As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cbactivo As CheckBox
    Friend WithEvents lbl_id_asiganado As Label
    Friend WithEvents lblmonedaExtranger As Label
    Friend WithEvents lblsubtotal1OM As Label
End Class
