' Keyboard and closing behaviour for a debit-note form. Three numeric boxes (txtCantidad,
' txtdesccompra, txtprecio) accept only digits, one dot and Backspace, each with its own cap on
' decimals. Enter in any of them runs btn_agregarPro_Click and sends focus back to txtcodpro, and
' the Up and Down arrows move focus between the boxes. Closing asks for confirmation while a new
' note is open and may delete an unfinished one. A button gets the selected client's exemption
' data from a modal dialog and keeps it in form fields shared with the rest of the class.
Partial Public Class frmNDCliente
    Inherits System.Windows.Forms.Form

    '---Variables para Exoneración de Impuestos---
    '---Impuesto de Exoneración Activo---
    '---Variables Exoneración---

#Region "Codigo"


    ''' <summary>
    ''' Enter runs the add action but does not exit, so execution falls through to the final
    ''' e.Handled = True, which swallows the Enter character itself.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCantidad.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Backspace (code 8) is accepted before the decimal check, so a field already at its
        ' decimal limit can still be shortened.
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
        Dim isSeparate As Boolean = False
        Dim lmtDecimal As Integer = 0
        ' Counts characters from the first dot onward. Interlocked.Increment returns the new
        ' count, and lmtDecimal - 1 is read after it, so Math.Min yields the count before this
        ' character, and the dot itself yields 0. For "1.234" the dot gives 0, '2' gives 1, '3'
        ' gives 2 and '4' gives 3, which reaches the limit of 3 and rejects the typed key wherever
        ' the caret is.
        For i As Integer = 0 To txtCantidad.Text.Length - 1
            If txtCantidad.Text.Chars(i) = "." Then
                isSeparate = True
            End If
            If isSeparate = True Then
                If Math.Min(System.Threading.Interlocked.Increment(lmtDecimal), lmtDecimal - 1) >= 3 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        ' The code string is compared numerically with 48 and 57, the character codes of '0'
        ' through '9'.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Code 46 is the dot, and it is refused when isSeparate shows the text already holds one.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(isSeparate = True, True, False)
            Exit Sub
        End If
        ' Every other key, including letters, comma, minus and Enter, is blocked.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Up returns to the product code box and Down goes on to txtdesccompra.
    ''' </summary>
    Private Sub txtCantidad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCantidad.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same filtering as txtCantidad_KeyPress, but with a limit of two decimals instead of three.
    ''' </summary>
    Private Sub txtdesccompra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdesccompra.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
        Dim isSeparate As Boolean = False
        Dim lmtDecimal As Integer = 0
        For i As Integer = 0 To txtdesccompra.Text.Length - 1
            If txtdesccompra.Text.Chars(i) = "." Then
                isSeparate = True
            End If
            If isSeparate = True Then
                ' With "5.25" the dot gives 0, '2' gives 1 and '5' gives 2, so any further key
                ' except Backspace is rejected.
                If Math.Min(System.Threading.Interlocked.Increment(lmtDecimal), lmtDecimal - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(isSeparate = True, True, False)
            Exit Sub
        End If
        e.Handled = True
    End Sub
    Private Sub txtdesccompra_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same filtering as the other two boxes, allowing up to five decimals.
    ''' </summary>
    Private Sub txtprecio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If
        Dim isSeparate As Boolean = False
        Dim lmtDecimal As Integer = 0
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text.Chars(i) = "." Then
                isSeparate = True
            End If
            If isSeparate = True Then
                If Math.Min(System.Threading.Interlocked.Increment(lmtDecimal), lmtDecimal - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(isSeparate = True, True, False)
            Exit Sub
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Up jumps straight to txtcodpro, skipping txtdesccompra and txtCantidad, and Down leads back
    ''' to txtdesccompra.
    ''' </summary>
    Private Sub txtprecio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtprecio.KeyDown
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Confirmation is asked only while vISNCNueva is True, and in every other case the form is
    ''' disposed directly.
    ''' </summary>
    Private Sub frmNCCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If vISNCNueva = True Then
            Dim msgResultado As DialogResult = MessageBox.Show("Desea Cerrar la Nota de Débito?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResultado = DialogResult.Yes Then
                ' When vindFactNueva is "N", EliminarNCSinTerminar removes the unfinished note
                ' before disposal, and any other value just disposes.
                If vindFactNueva = "N" Then
                    Call EliminarNCSinTerminar()
                    Me.Dispose()
                Else
                    Me.Dispose()
                End If
            End If
            If msgResultado = DialogResult.No Then
                ' Answering No cancels the close and keeps the form and its note open.
                e.Cancel = True
            End If
        Else
            Me.Dispose()
        End If
    End Sub

    '---Exoneración de Impuestos---
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        ' The dialog needs the client's cedula to check the exemption with hacienda, so without a
        ' selected client nothing opens.
        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Exit Sub
        Else
            Dim frmExoneracion As New frmExoneracionFactura
            '---Indicando que es cambio
            frmExoneracion.frmEditar = True
            '---Valor CEDULA del CLIENTE para verificar si está EXONERADO---
            frmExoneracion.cedula = vcedulaCliente
            '---Mostrando frmExoneracion.vb---
            frmExoneracion.ShowDialog()
            '---Parámetros Exoneración---
            exoneracionImpuestoActivo = frmExoneracion.exoneracionImpuestoActivo
            ' ShowDialog blocks until the dialog closes, so these six values are read after the
            ' user finishes there. They overwrite any exemption stored earlier, even when the
            ' dialog leaves it inactive.
            codigoTipoExoneracion = frmExoneracion.codigoTipoExoneracion
            codigoAutorizacionExoneracion = frmExoneracion.codigoAutorizacionExoneracion
            nombreInstitucionExoneracion = frmExoneracion.nombreInstitucionExoneracion
            porcentajeExoneracion = frmExoneracion.porcentajeExoneracion
            fechaEmisionExoneracion = frmExoneracion.fechaEmisionExoneracion

            ' The label simply mirrors exoneracionImpuestoActivo after each visit to the dialog.
            If exoneracionImpuestoActivo = True Then
                lblExoneracionActiva.Visible = True
            Else
                lblExoneracionActiva.Visible = False
            End If
        End If
    End Sub

    Private Sub frmNCCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adds the shared VariablesLocales._ButtonLogger as an application message filter, so it
        ' sees window messages before they are dispatched to controls.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
    End Sub
End Class
