<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTiendaVirtualCategoriasOtrosDatos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTiendaVirtualCategoriasOtrosDatos))
        Me.gruDatosCategoria = New System.Windows.Forms.GroupBox()
        Me.tbxNombreCategoria = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.gruDatosCategoria.SuspendLayout()
        Me.SuspendLayout()
        '
        'gruDatosCategoria
        '
        Me.gruDatosCategoria.Controls.Add(Me.tbxNombreCategoria)
        Me.gruDatosCategoria.Controls.Add(Me.Label7)
        Me.gruDatosCategoria.Location = New System.Drawing.Point(12, 12)
        Me.gruDatosCategoria.Name = "gruDatosCategoria"
        Me.gruDatosCategoria.Size = New System.Drawing.Size(408, 93)
        Me.gruDatosCategoria.TabIndex = 0
        Me.gruDatosCategoria.TabStop = False
        Me.gruDatosCategoria.Text = "Datos Adicionales de la Categoria"
        '
        'tbxNombreCategoria
        '
        Me.tbxNombreCategoria.Location = New System.Drawing.Point(127, 41)
        Me.tbxNombreCategoria.Name = "tbxNombreCategoria"
        Me.tbxNombreCategoria.Size = New System.Drawing.Size(234, 20)
        Me.tbxNombreCategoria.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Nombre Categoría:"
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
        'frmTiendaVirtualCategoriasOtrosDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 167)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gruDatosCategoria)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmTiendaVirtualCategoriasOtrosDatos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tienda Virtual | Categoría"
        Me.gruDatosCategoria.ResumeLayout(False)
        Me.gruDatosCategoria.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gruDatosCategoria As GroupBox
    Friend WithEvents btnAceptar As Button
    Friend WithEvents tbxNombreCategoria As TextBox
    Friend WithEvents Label7 As Label
End Class
