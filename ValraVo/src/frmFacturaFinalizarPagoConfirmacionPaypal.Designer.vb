<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFacturaFinalizarPagoConfirmacionPaypal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturaFinalizarPagoConfirmacionPaypal))
        Me.gruDatosWhatsApp = New System.Windows.Forms.GroupBox()
        Me.lblMensajeCredito = New System.Windows.Forms.Label()
        Me.lblConfirmacionPago = New System.Windows.Forms.Label()
        Me.btnVerificarPagoPaypal = New System.Windows.Forms.Button()
        Me.btnFacturaCredito = New System.Windows.Forms.Button()
        Me.btnCancelarPagoPaypal = New System.Windows.Forms.Button()
        Me.gruDatosWhatsApp.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatosWhatsApp
        '
        Me.gruDatosWhatsApp.Controls.Add(Me.lblMensajeCredito)
        Me.gruDatosWhatsApp.Controls.Add(Me.lblConfirmacionPago)
        Me.gruDatosWhatsApp.Location = New System.Drawing.Point(12, 12)
        Me.gruDatosWhatsApp.Name = "gruDatosWhatsApp"
        Me.gruDatosWhatsApp.Size = New System.Drawing.Size(408, 136)
        Me.gruDatosWhatsApp.TabIndex = 0
        Me.gruDatosWhatsApp.TabStop = False
        Me.gruDatosWhatsApp.Text = "Confirmación Pago"
        '
        'lblMensajeCredito
        '
        Me.lblMensajeCredito.Location = New System.Drawing.Point(7, 56)
        Me.lblMensajeCredito.Name = "lblMensajeCredito"
        Me.lblMensajeCredito.Size = New System.Drawing.Size(395, 64)
        Me.lblMensajeCredito.TabIndex = 8
        Me.lblMensajeCredito.Text = "No puede abonar a crédito"
        Me.lblMensajeCredito.Visible = False
        '
        'lblConfirmacionPago
        '
        Me.lblConfirmacionPago.AutoSize = True
        Me.lblConfirmacionPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirmacionPago.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblConfirmacionPago.Location = New System.Drawing.Point(6, 25)
        Me.lblConfirmacionPago.Name = "lblConfirmacionPago"
        Me.lblConfirmacionPago.Size = New System.Drawing.Size(288, 20)
        Me.lblConfirmacionPago.TabIndex = 7
        Me.lblConfirmacionPago.Text = "Esperando confirmación de pago..."
        '
        'btnVerificarPagoPaypal
        '
        Me.btnVerificarPagoPaypal.Location = New System.Drawing.Point(53, 154)
        Me.btnVerificarPagoPaypal.Name = "btnVerificarPagoPaypal"
        Me.btnVerificarPagoPaypal.Size = New System.Drawing.Size(310, 23)
        Me.btnVerificarPagoPaypal.TabIndex = 3
        Me.btnVerificarPagoPaypal.Text = "VERIFICAR PAGO EN LÍNEA"
        Me.btnVerificarPagoPaypal.UseVisualStyleBackColor = True
        '
        'btnFacturaCredito
        '
        Me.btnFacturaCredito.Location = New System.Drawing.Point(53, 183)
        Me.btnFacturaCredito.Name = "btnFacturaCredito"
        Me.btnFacturaCredito.Size = New System.Drawing.Size(310, 23)
        Me.btnFacturaCredito.TabIndex = 4
        Me.btnFacturaCredito.Text = "FACTURA A CRÉDITO"
        Me.btnFacturaCredito.UseVisualStyleBackColor = True
        '
        'btnCancelarPagoPaypal
        '
        Me.btnCancelarPagoPaypal.Location = New System.Drawing.Point(53, 212)
        Me.btnCancelarPagoPaypal.Name = "btnCancelarPagoPaypal"
        Me.btnCancelarPagoPaypal.Size = New System.Drawing.Size(310, 23)
        Me.btnCancelarPagoPaypal.TabIndex = 5
        Me.btnCancelarPagoPaypal.Text = "CANCELAR PAGO EN LÍNEA"
        Me.btnCancelarPagoPaypal.UseVisualStyleBackColor = True
        '
        'frmFacturaFinalizarPagoConfirmacionPaypal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 257)
        Me.Controls.Add(Me.btnCancelarPagoPaypal)
        Me.Controls.Add(Me.btnFacturaCredito)
        Me.Controls.Add(Me.btnVerificarPagoPaypal)
        Me.Controls.Add(Me.gruDatosWhatsApp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFacturaFinalizarPagoConfirmacionPaypal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizar Pago Paypal | Confirmación"
        Me.gruDatosWhatsApp.ResumeLayout(False)
        Me.gruDatosWhatsApp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gruDatosWhatsApp As GroupBox
    Friend WithEvents btnVerificarPagoPaypal As Button
    Friend WithEvents lblConfirmacionPago As Label
    Friend WithEvents btnFacturaCredito As Button
    Friend WithEvents btnCancelarPagoPaypal As Button
    Friend WithEvents lblMensajeCredito As Label
End Class
