' Handles the keyboard and button events of the credit-note form's product entry. It picks a
' product through a search dialog and moves focus between the entry fields with the arrow keys. It
' filters keystrokes so the quantity, txtdesccompra and price boxes accept only digits, one point
' and a capped number of decimals. Pressing Enter in any entry box calls btn_agregarPro_Click and
' returns focus to the product code. The search button fills the code and price and stores the
' location in vLocalizacion, which the rest of the class shares. Closing the form asks for
' confirmation while vISNCNueva is set, and may call EliminarFacturaSinTerminar first.
Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        ' The enabled check matters only for calls made directly from code, since a disabled
        ' button raises no click from the user.
        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim frm = New frmBusquedaProdu
        frm.ShowDialog()

        ' Values are read after ShowDialog returns and before Dispose, while the search form's
        ' properties are still available; the quantity and txtdesccompra boxes are then cleared
        ' for the new product.
        txtcodpro.Text = frm.valuePro
        vLocalizacion = frm.valueLocali
        txtprecio.Text = frm.valuePrecioCompra
        frm.Dispose()
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()


    End Sub

    ''' <summary>
    ''' Arrow keys move focus through the entry fields: up goes back to the search button, down to
    ''' the quantity.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
        End If
    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' Enter adds the current line and keeps focus on the code box for the next product.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    Private Sub txtCantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCantidad.KeyPress

        ' Enter adds the line and then falls through to the filter below, where code 13 is neither
        ' a digit nor a point, so the Enter character itself is suppressed.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        ' The character code is turned into a string and compared with numbers, so VB converts it
        ' back to a number for each comparison; backspace (8) is always let through.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            'presiono la tecla borrar.
            e.Handled = False
        Else
            Dim hayPunto As Boolean = False
            Dim vLargoTexto As Integer = 0
            ' The count starts at the point itself, so vLargoTexto - 1 is the number of decimals
            ' already typed. With text 1.234 it reaches 4 at the last character, 4 - 1 = 3, and
            ' the key is rejected. Once three decimals exist, every key except backspace is
            ' rejected wherever the caret is.
            For i As Integer = 0 To txtCantidad.Text.Length() - 1
                If txtCantidad.Text.Chars(i) = "." Then
                    hayPunto = True
                End If
                If hayPunto = True Then
                    vLargoTexto += 1
                    If vLargoTexto - 1 >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    'digito un numero.
                    e.Handled = False
                    Exit Sub
                End If
            End If
            ' A point (46) is accepted only if the text has none yet.
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                'presiono la tecla punto(.).
                e.Handled = hayPunto
                Exit Sub
            End If
            'presiono otra tecla.
            e.Handled = True
        End If
    End Sub

    Private Sub txtCantidad_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub txtdesccompra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Same filter as the quantity box, but capped at two decimals: 5.25 gives vLargoTexto 3,
        ' and 3 - 1 = 2 blocks further keys.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            'presiono la tecla borrar.
            e.Handled = False
        Else
            Dim hayPunto As Boolean = False
            Dim vLargoTexto As Integer = 0
            For i As Integer = 0 To txtdesccompra.Text.Length() - 1
                If txtdesccompra.Text.Chars(i) = "." Then
                    hayPunto = True
                End If
                If hayPunto = True Then
                    vLargoTexto += 1
                    If vLargoTexto - 1 >= 2 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    'digito un numero.
                    e.Handled = False
                    Exit Sub
                End If
            End If
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                'presiono la tecla punto(.).
                e.Handled = hayPunto
                Exit Sub
            End If
            'presiono otra tecla.
            e.Handled = True
        End If
    End Sub

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    Private Sub txtprecio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Same filter again, with up to five decimals allowed for the price.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
            'presiono la tecla borrar.
            e.Handled = False
        Else
            Dim hayPunto As Boolean = False
            Dim vLargoTexto As Integer = 0
            For i As Integer = 0 To txtprecio.Text.Length() - 1
                If txtprecio.Text.Chars(i) = "." Then
                    hayPunto = True
                End If
                If hayPunto = True Then
                    vLargoTexto += 1
                    If vLargoTexto - 1 >= 5 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then
                If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then
                    'digito un numero.
                    e.Handled = False
                    Exit Sub
                End If
            End If
            If Convert.ToInt16(e.KeyChar).ToString() = 46 Then
                'presiono la tecla punto(.).
                e.Handled = hayPunto
                Exit Sub
            End If
            'presiono otra tecla.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Up returns to the code box and down goes to txtdesccompra, so the price box is not a
    ''' straight continuation of the chain above it.
    ''' </summary>
    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmNCProveedor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a new credit note asks for confirmation; otherwise the form is disposed straight
        ' away.
        If vISNCNueva = True Then
            Dim res As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Credito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then
                ' When vindFactNueva is N, the unfinished record is removed with
                ' EliminarFacturaSinTerminar before disposing.
                If vindFactNueva = "N" Then
                    EliminarFacturaSinTerminar()
                    Dispose()
                Else
                    Dispose()
                End If
            End If
            If res = DialogResult.No Then
                ' Answering No cancels the close and keeps the form open.
                e.Cancel = True
                Exit Sub
            End If
        Else
            Dispose()
        End If

    End Sub
End Class
