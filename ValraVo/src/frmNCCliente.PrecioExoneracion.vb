' Handles price entry, keyboard navigation, closing and tax-exemption capture for the client
' credit-note form. The price box accepts only digits and one decimal point, with up to five
' decimals, and Enter adds the product through the add-button handler. Closing a new note asks for
' confirmation and may delete an unfinished one. The exemption button shows a modal dialog for the
' selected client and copies its results into form fields.
Partial Public Class frmNCCliente
    Inherits System.Windows.Forms.Form

    'Datos Exoneración

    Private Sub txtprecio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio.KeyPress
        ' Enter adds the line and returns focus to the code box, but the key itself is still
        ' rejected below because 13 is neither a digit nor a dot.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Backspace is always allowed, even when the decimal limit has been reached.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then 'Borrow
            e.Handled = False
        Else
            Dim sw = False
            Dim conta = 0
            For i = 0 To txtprecio.Text.Length - 1
                If txtprecio.Text(i) = "."c Then
                    sw = True
                End If
                If sw Then
                    ' Increment returns the new value, and conta - 1 reads the old one, so the
                    ' pre-increment count is tested. With "1.23456", the dot counts 0 and "6"
                    ' counts 5, so every later key except Backspace is refused.
                    If Math.Min(System.Threading.Interlocked.Increment(conta), conta - 1) >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then ' Numbers
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                ' A second decimal point is refused.
                e.Handled = If(sw, True, False)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtprecio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprecio.KeyDown

        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If vISNCNueva Then
            Dim resp As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Credito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If resp = DialogResult.Yes Then
                ' When the value is "N", the unfinished note is deleted before the form is
                ' disposed.
                If vindFactNueva = "N" Then
                    EliminarNCSinTerminar()
                    Me.Dispose()
                Else
                    Me.Dispose()

                End If
            End If

            If resp = DialogResult.No Then
                e.Cancel = True
            End If
        Else
            Me.Dispose()
        End If

    End Sub

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Return
        End If
        Dim frmExoneracion As New frmExoneracionFactura
        frmExoneracion.frmEditar = True
        frmExoneracion.cedula = vcedulaCliente
        ' The values are copied back however the dialog closes, replacing any earlier exemption.
        frmExoneracion.ShowDialog()

        exoneracionImpuestoActivo = frmExoneracion.exoneracionImpuestoActivo
        codigoTipoExoneracion = frmExoneracion.codigoTipoExoneracion
        codigoAutorizacionExoneracion = frmExoneracion.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = frmExoneracion.nombreInstitucionExoneracion
        porcentajeExoneracion = frmExoneracion.porcentajeExoneracion
        fechaEmisionExoneracion = frmExoneracion.fechaEmisionExoneracion

        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If

    End Sub


    Private Sub frmNCCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adds the shared button logger as an application-wide message filter on each load.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
    End Sub

End Class
