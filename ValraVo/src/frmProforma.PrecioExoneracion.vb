' Handles the proforma form's product-entry keys, deletion of invoice lines, tax exoneration
' capture and the choice among three sale prices. Keystrokes in txtprecio are filtered one by one,
' and Enter there runs the add-product handler. Pressing Delete in DGVFACTURA sends the selected
' row's code and quantity to the web service and, on success, reloads totals and grid. The two
' price checkboxes are kept mutually exclusive and store the choice in precioVentaDefault, which
' AsignarPrecioVentaDefault and ObtenerPrecioVentaDefault translate to and from "1", "2" or "3".
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmProforma
    Inherits System.Windows.Forms.Form

#Region "=== Variables ==="
#End Region

#Region "=== Métodos ==="
    ''' <summary>
    ''' Sets the checkboxes from a price code: "2" or "3" checks one box and relies on its
    ''' CheckedChanged handler to clear the other, while "1" or any other value clears both and
    ''' leaves manual price entry enabled.
    ''' </summary>
    Private Sub AsignarPrecioVentaDefault(precio As String)

        Select Case precio
            Case "1"
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
            Case "2"
                chkPrecioVenta2.Checked = True
            Case "3"
                chkPrecioVenta3.Checked = True
            Case Else
                chkPrecioVenta2.Checked = False
                chkPrecioVenta3.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Reverses AsignarPrecioVentaDefault: the second box wins if both are checked, and no checked
    ''' box yields "1", so any value other than "2" or "3" comes back as "1".
    ''' </summary>
    Private Function ObtenerPrecioVentaDefault() As String
        Dim precio As String
        If chkPrecioVenta2.Checked Then
            precio = "2"
        ElseIf chkPrecioVenta3.Checked Then
            precio = "3"
        Else
            precio = "1"
        End If
        Return precio
    End Function
#End Region

    ''' <summary>
    ''' Keeps the price box to digits and at most one dot. Enter first adds the product and moves
    ''' focus to the code box, then is itself rejected by the last line.
    ''' </summary>
    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
        ' Backspace (code 8) is tested before the decimal limit, so a full value can still be
        ' shortened.
        If System.Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False
            Exit Sub
        End If
        Dim has_dot As Boolean = False
        Dim temp_int As Integer = 0
        For i = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text(i) = "." Then has_dot = True
            If has_dot Then
                ' Math.Min of the incremented counter and one less gives the count before
                ' incrementing, counting the dot itself. With "1.2345" the last character sees 4
                ' and the key passes; with "1.23456" it sees 5, so every further key except
                ' Backspace is rejected.
                If Math.Min(System.Threading.Interlocked.Increment(temp_int), temp_int - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next
        ' Codes 48 to 57 are the digits 0-9.
        If System.Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If System.Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Code 46 is the dot, accepted only while the text has no dot yet.
        If System.Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = has_dot
            Exit Sub
        End If
        e.Handled = True
    End Sub

    'Proceso que elimina un registro del Grid
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        ' Marks the key handled so the grid does not delete the row itself; the row disappears
        ' only when the grid is reloaded from the server.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            If CType(sender, DataGridView).CurrentRow Is Nothing Then Exit Sub
            Dim row As Integer = CType(sender, DataGridView).CurrentRow.Index
            Dim srvcProforma As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim WebService As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim resultado As String
                Dim IndexSeleccionado = DGVFACTURA.CurrentCell.RowIndex
                Dim fila As DataGridViewRow = DGVFACTURA.Rows(IndexSeleccionado)
                ' Column 1 holds the product code and column 3 the quantity; they are copied into
                ' the entry boxes because the service call reads them from there.
                txtcodpro.Text = fila.Cells(1).Value
                txtCantidad.Text = fila.Cells(3).Value
                resultado = WebService.EliminarLineaProformaPV(id_cliente_ws, txtDocu.Text, txtcodpro.Text, UsuarioUbicacion, CDec(txtCantidad.Text), Usuario, ZonaHoraria)
                ' Only the literal "EXITO" counts as success; any other text is shown to the user
                ' and the grid is left as it was.
                If resultado.ToString = "EXITO" Then
                    txtCantidad.Text = "" : txtcodpro.Text = "" : txtdesccompra.Text = "" : txtprecio.Text = "" : cbk_exonerarimp.Checked = False
                    traertarifastotalesproforma()
                    CargarProductosProforma(id_cliente_ws, txtDocu.Text)
                    ' Restores the entry controls to add mode, since the line being worked on no
                    ' longer exists.
                    btn_quitarPro.Enabled = False : btn_agregarPro.Enabled = True : txtcodpro.Enabled = True : txtCantidad.Enabled = True : MsgBox("MENSAJE: Procesado Exitosamente")
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & resultado.ToString)
                End If
            Catch ex1 As TimeoutException
                ' Each communication failure hides the form and aborts srvcProforma, so that
                ' client cannot be used for further calls.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                srvcProforma.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                srvcProforma.Abort()
            Catch commEx As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                srvcProforma.Abort()
            End Try
        End If
    End Sub

    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim ver_clientes As frmVerClientesES = New frmVerClientesES
        ver_clientes.ShowDialog()
    End Sub

    ''' <summary>
    ''' Arrow keys move between fields: Up from the code box goes to btn_buscar, then code,
    ''' quantity, description and price follow downward.
    ''' </summary>
    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        If e.KeyCode = Keys.Up Then
            btn_buscar.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtCantidad.Focus()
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

    Private Sub txtdesccompra_KeyDown(sender As Object, e As KeyEventArgs) Handles txtdesccompra.KeyDown
        If e.KeyCode = Keys.Up Then
            txtCantidad.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtprecio.Focus()
        End If
    End Sub

    Private Sub txtprecio_KeyDown(sender As Object, e As KeyEventArgs) Handles txtprecio.KeyDown
        ' Up from the price box returns to the code box, not to the description box.
        If e.KeyCode = Keys.Up Then
            txtcodpro.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()
        End If
    End Sub

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click

        ' Exempt and exoneration cannot both be on, and a client identification is needed before
        ' the dialog opens.
        If cbk_exonerarimp.Checked Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Return
        End If
        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Return
        End If

        ' The six values are copied after the modal dialog closes, whether it was confirmed or
        ' not, and they replace any earlier exoneration.
        Dim frmExonerar As New frmExoneracionFactura
        frmExonerar.frmEditar = True
        frmExonerar.ShowDialog()
        exoneracionImpuestoActivo = frmExonerar.exoneracionImpuestoActivo
        codigoTipoExoneracion = frmExonerar.codigoTipoExoneracion
        codigoAutorizacionExoneracion = frmExonerar.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = frmExonerar.nombreInstitucionExoneracion
        porcentajeExoneracion = frmExonerar.porcentajeExoneracion
        fechaEmisionExoneracion = frmExonerar.fechaEmisionExoneracion
        If exoneracionImpuestoActivo Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Unchecking chk3 first runs its handler, which re-enables txtprecio and blanks
    ''' precioVentaDefault. The lines that follow then disable the box and set "2", so this order
    ''' leaves the checked box's state in force.
    ''' </summary>
    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged
        If chkPrecioVenta2.Checked Then
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            ' Unchecking returns to manual price entry with no default price code.
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the chk2 handler, using code "3" and clearing chk2 first.
    ''' </summary>
    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged
        If chkPrecioVenta3.Checked Then
            chkPrecioVenta2.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "3"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If
    End Sub
End Class
