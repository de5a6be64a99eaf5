<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExoneracionFactura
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExoneracionFactura))
        Me.txtPorcentaje = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNomInstitucion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddlTipoExoneracion = New System.Windows.Forms.ComboBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnProcesarExoneracion = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpFechaEmision = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCedulaCliente = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPorcentaje
        '
        Me.txtPorcentaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtPorcentaje.Location = New System.Drawing.Point(270, 219)
        Me.txtPorcentaje.MaxLength = 3
        Me.txtPorcentaje.Name = "txtPorcentaje"
        Me.txtPorcentaje.Size = New System.Drawing.Size(423, 29)
        Me.txtPorcentaje.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(63, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tipo Exoneración:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(36, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(231, 25)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Código Autorización:"
        '
        'txtNomInstitucion
        '
        Me.txtNomInstitucion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtNomInstitucion.Location = New System.Drawing.Point(270, 177)
        Me.txtNomInstitucion.MaxLength = 160
        Me.txtNomInstitucion.Name = "txtNomInstitucion"
        Me.txtNomInstitucion.Size = New System.Drawing.Size(423, 29)
        Me.txtNomInstitucion.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(49, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 25)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Nombre Institución:"
        '
        'ddlTipoExoneracion
        '
        Me.ddlTipoExoneracion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlTipoExoneracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.ddlTipoExoneracion.FormattingEnabled = True
        Me.ddlTipoExoneracion.Location = New System.Drawing.Point(270, 92)
        Me.ddlTipoExoneracion.Name = "ddlTipoExoneracion"
        Me.ddlTipoExoneracion.Size = New System.Drawing.Size(423, 32)
        Me.ddlTipoExoneracion.TabIndex = 0
        '
        'txtCodigo
        '
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtCodigo.Location = New System.Drawing.Point(270, 135)
        Me.txtCodigo.MaxLength = 40
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(423, 29)
        Me.txtCodigo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(128, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 25)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Porcentaje:"
        '
        'btnProcesarExoneracion
        '
        Me.btnProcesarExoneracion.Location = New System.Drawing.Point(599, 319)
        Me.btnProcesarExoneracion.Name = "btnProcesarExoneracion"
        Me.btnProcesarExoneracion.Size = New System.Drawing.Size(94, 35)
        Me.btnProcesarExoneracion.TabIndex = 13
        Me.btnProcesarExoneracion.Text = "PROCESAR"
        Me.btnProcesarExoneracion.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(95, 319)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 35)
        Me.btnCancelar.TabIndex = 14
        Me.btnCancelar.Text = "CANCELAR"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(86, 261)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(174, 25)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Fecha Emisión:"
        '
        'dtpFechaEmision
        '
        Me.dtpFechaEmision.CustomFormat = "dd/MM/yyyy"
        Me.dtpFechaEmision.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFechaEmision.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaEmision.Location = New System.Drawing.Point(270, 258)
        Me.dtpFechaEmision.Name = "dtpFechaEmision"
        Me.dtpFechaEmision.Size = New System.Drawing.Size(423, 29)
        Me.dtpFechaEmision.TabIndex = 511
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(27, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 25)
        Me.Label6.TabIndex = 512
        Me.Label6.Text = "Identificación Cliente:"
        '
        'lblCedulaCliente
        '
        Me.lblCedulaCliente.AutoSize = True
        Me.lblCedulaCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblCedulaCliente.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblCedulaCliente.Location = New System.Drawing.Point(273, 46)
        Me.lblCedulaCliente.Name = "lblCedulaCliente"
        Me.lblCedulaCliente.Size = New System.Drawing.Size(129, 25)
        Me.lblCedulaCliente.TabIndex = 513
        Me.lblCedulaCliente.Text = "123456789"
        '
        'frmExoneracionFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(743, 383)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCedulaCliente)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtpFechaEmision)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnProcesarExoneracion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.ddlTipoExoneracion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNomInstitucion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPorcentaje)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExoneracionFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exonerar Impuestos IVA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPorcentaje As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNomInstitucion As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ddlTipoExoneracion As ComboBox
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnProcesarExoneracion As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents dtpFechaEmision As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents lblCedulaCliente As Label
End Class
