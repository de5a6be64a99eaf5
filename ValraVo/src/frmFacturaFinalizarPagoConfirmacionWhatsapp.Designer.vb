<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaFinalizarPagoConfirmacionWhatsapp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaFinalizarPagoConfirmacionWhatsapp))
        Me.gruDatosWhatsApp = New System.Windows.Forms.GroupBox()
        Me.txtNumeroWhatsApp = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gruDatosWhatsApp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatosWhatsApp
        '
        Me.gruDatosWhatsApp.Controls.Add(Me.Label1)
        Me.gruDatosWhatsApp.Controls.Add(Me.txtNumeroWhatsApp)
        Me.gruDatosWhatsApp.Controls.Add(Me.Label7)
        Me.gruDatosWhatsApp.Location = New System.Drawing.Point(12, 12)
        Me.gruDatosWhatsApp.Name = "gruDatosWhatsApp"
        Me.gruDatosWhatsApp.Size = New System.Drawing.Size(408, 93)
        Me.gruDatosWhatsApp.TabIndex = 0
        Me.gruDatosWhatsApp.TabStop = False
        Me.gruDatosWhatsApp.Text = "Confirmación Whatsapp"
        '
        'txtNumeroWhatsApp
        '
        Me.txtNumeroWhatsApp.Location = New System.Drawing.Point(110, 41)
        Me.txtNumeroWhatsApp.Name = "txtNumeroWhatsApp"
        Me.txtNumeroWhatsApp.Size = New System.Drawing.Size(261, 20)
        Me.txtNumeroWhatsApp.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Nro WhatsApp:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(53, 125)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(310, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "ACEPTAR"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(46, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(325, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Ingrese el nro de whatsapp completo incluído el código país (+506)"
        '
        'frmFacturaFinalizarPagoConfirmacionWhatsapp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 167)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gruDatosWhatsApp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFacturaFinalizarPagoConfirmacionWhatsapp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizar Pago Paypal | Whatsapp"
        Me.gruDatosWhatsApp.ResumeLayout(False)
        Me.gruDatosWhatsApp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gruDatosWhatsApp As GroupBox
    Friend WithEvents btnAceptar As Button
    Friend WithEvents txtNumeroWhatsApp As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
End Class
