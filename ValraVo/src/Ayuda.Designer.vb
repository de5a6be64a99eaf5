<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Ayuda
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblSoporte = New System.Windows.Forms.Label()
        Me.lnkTutoriales = New System.Windows.Forms.LinkLabel()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSoporte
        '
        Me.lblSoporte.Location = New System.Drawing.Point(12, 12)
        Me.lblSoporte.Name = "lblSoporte"
        Me.lblSoporte.Size = New System.Drawing.Size(400, 60)
        Me.lblSoporte.TabIndex = 0
        Me.lblSoporte.Text = "Soporte técnico Fentabex: +506 5555 0100" & vbCrLf & vbCrLf & "Tutoriales y preguntas frecuentes:"
        '
        'lnkTutoriales
        '
        Me.lnkTutoriales.AutoSize = True
        Me.lnkTutoriales.Location = New System.Drawing.Point(12, 76)
        Me.lnkTutoriales.Name = "lnkTutoriales"
        Me.lnkTutoriales.TabIndex = 1
        Me.lnkTutoriales.TabStop = True
        Me.lnkTutoriales.Text = "https://soporte.example/aprendafacil/"
        '
        'btnCerrar
        '
        Me.btnCerrar.Location = New System.Drawing.Point(337, 110)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(75, 23)
        Me.btnCerrar.TabIndex = 2
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = True
        '
        'Ayuda
        '
        Me.ClientSize = New System.Drawing.Size(424, 145)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.lnkTutoriales)
        Me.Controls.Add(Me.lblSoporte)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Ayuda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ayuda"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSoporte As System.Windows.Forms.Label
    Friend WithEvents lnkTutoriales As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
