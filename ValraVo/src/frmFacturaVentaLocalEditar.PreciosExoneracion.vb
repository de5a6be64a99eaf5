' Handles the invoice edit form's remaining user actions. These are closing the form, keyboard
' navigation and key filtering on the line-entry boxes, deleting a grid line through the local
' database, price-change authorization, exempt and exoneration selection, reading a scale, and
' refreshing the document status through the WCF client. Line entry runs through txtcodpro,
' txtCantidad, txtdesccompra and txtprecio, and deleting a line reuses the first two boxes as the
' call's arguments. Form fields shared with the rest of the class tie things together:
' UsuarioRolAutorizador gates price edits, exoneracionImpuestoActivo excludes the exempt checkbox,
' and precioVentaDefault follows the two price-tier checkboxes, which uncheck each other.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports ValraVo.ConsultaReporteV40
Imports System.Threading

Partial Public Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

    'regresar
    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click

        'Resetear el valor
        Dim result As Integer = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            ' Resetting to "03" matters because btn_cambioprecio_Click treats "03" as no
            ' authorization granted, so an earlier approval cannot carry over.
            UsuarioRolAutorizador = "03"

            ' Both branches dispose the form, so vindFactNueva does not change the outcome here.
            If vindFactNueva = "N" Then
                Me.Dispose()
            Else
                Me.Dispose()
            End If

        End If

    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter sends the email and then returns focus so further addresses can be typed.
        If Asc(e.KeyChar) = 13 Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        ' For role "03", edits are allowed only if the authorization prompt leaves
        ' UsuarioRolAutorizador set to something other than "03". Other roles are always allowed.
        If UsuarioRol = "03" Then

            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

            CambioPrecioCallBack(UsuarioRolAutorizador <> "03")

        Else
            CambioPrecioCallBack(True)
        End If

        txtCantidad.Focus()
    End Sub

    Private Sub CambioPrecioCallBack(permitir As Boolean)

        ' Allowing unlocks the price-tier checkboxes as well. Denying locks only the three fields
        ' and leaves the checkboxes as they were.
        If permitir = True Then
            txtdesccompra.Enabled = True
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
            chkPrecioVenta2.Enabled = True
            chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")
            txtdesccompra.Enabled = False
            txtprecio.Enabled = False
            cbk_exonerarimp.Enabled = False
        End If

    End Sub

    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress

        ' Enter adds the line, but execution continues below, where character 13 falls through to
        ' the final branch and is marked handled.
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()

        End If

        Dim keyValueInt

        keyValueInt = Convert.ToInt16(e.KeyChar)

        Dim Key_value = keyValueInt.ToString()

        ' Key_value is a string compared with numbers through late-bound conversion. Backspace (8)
        ' is checked before the decimal count so that deleting always works.
        If Key_value = 8 Then
            e.Handled = False
            Exit Sub
        End If

        Dim decimalExists As Boolean = False
        Dim decimalPlaces As Integer
        ' From the first "." onward, every character, the dot included, bumps decimalPlaces to n,
        ' and the test compares n-1 with 5. For "1.2345" the count peaks at 5 and the key passes.
        ' For "1.23456" it reaches 6, so any further key except backspace is rejected, which caps
        ' input at five decimals.
        For i As Integer = 0 To txtprecio.Text.Length - 1
            If txtprecio.Text(i) = "." Then
                decimalExists = True
            End If
            If decimalExists Then
                If Math.Min(Threading.Interlocked.Increment(decimalPlaces), decimalPlaces - 1) >= 5 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Digits 0-9 (codes 48-57) pass.
        If (Key_value >= 48) Then
            If (Key_value <= 57) Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' A dot is accepted only when the text has none yet. Every other key is swallowed.
        If (Key_value = 46) Then 'punto decimal
            e.Handled = decimalExists
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If DGVFACTURA.RowCount = 0 Then Exit Sub

        If e.KeyCode = Keys.Delete Then

            ' Marking the key handled keeps the grid from acting on Delete itself.
            e.Handled = True

            Dim currentMouseOverRow As Integer = CType(sender, DataGridView).CurrentRow.Index

            Dim FentabexToolsClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try

                Dim FentabexToolsClientInstance As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim respuesta As String
                Dim intRowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex
                Dim row As DataGridViewRow = DGVFACTURA.Rows(intRowIndex)
                ' Cell 1 holds the product code and cell 3 the quantity. They are copied into the
                ' entry boxes because those boxes supply the arguments to the delete call.
                txtcodpro.Text = row.Cells(1).Value
                txtCantidad.Text = row.Cells(3).Value

                respuesta = New AccesoLocalDB.FentabexToolsServiceLocal().EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' Only the exact reply "EXITO" counts as success. On any other reply the boxes
                ' keep the deleted row's values and the text is shown.
                If respuesta.ToString = "EXITO" Then

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are recalculated and the grid reloaded from the database, rather than
                    ' removing the row locally.
                    traertarifastotales()
                    CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    MsgBox("MENSAJE: Procesado Exitosamente")
                    txtcodpro.Focus()

                Else
                    MsgBox("MENSAJE:" & respuesta.ToString)
                End If

            Catch enEx As TimeoutException
                ' Each service failure shows a message, hides the form and aborts the shared
                ' client instance.
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ' Handle the exception.
                FentabexToolsClient.Abort()

            Catch exDE As FaultException

                ' FaultException derives from CommunicationException, so this Catch must stay
                ' ahead of the next one or it would never be reached.
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ' Handle the exception.
                FentabexToolsClient.Abort()

            Catch exCE As CommunicationException 'Captura la excepcion
                MsgBox("Comunícate con el soporte técnico Fentabex +000 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ' Handle the exception.
                FentabexToolsClient.Abort()
            End Try

        Else

            Exit Sub
        End If
    End Sub


    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        Dim frmConfldgCrearEditarClientes As New frmVerClientesESlocal

        frmConfldgCrearEditarClientes.ShowDialog()
    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown

        ' Up and Down move focus through the entry boxes in order: code, quantity, description,
        ' price.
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
        If e.KeyCode = Keys.Up Then
            ' From the price box, Up returns to the code box and Down returns to the description
            ' box.
            txtcodpro.Focus()

        End If

        If e.KeyCode = Keys.Down Then
            txtdesccompra.Focus()

        End If
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        Dim frmBusquedaProduOrdenesUbicacion As New frmBusquedaProduOrdenesUbicacion
        ' The empty second argument loads the search form before it opens modally.
        frmBusquedaProduOrdenesUbicacion.CargarUsuarios(VariablesLocales.id_cliente_ws, "")

        frmBusquedaProduOrdenesUbicacion.ShowDialog()

    End Sub

    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click

        Dim FentabexToolsClient As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            ' The key must be at least 41 characters for both Substring calls. A shorter or unset
            ' key throws, the Catch reports it to the user, and the label keeps its old text.
            Dim response As String = FentabexToolsClient.ConsultarEstadoDocumentoHacienda(
            txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20),
            id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' Uppercasing makes both the displayed state and the match below case-insensitive.
            lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + response.ToUpper

            Select Case response.ToUpper

                ' The refresh button stays visible only while the document is in one of these
                ' three states, so the user can poll again. Any other state hides it.
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False

            End Select


        Catch ex As Exception
            ' Any failure, including the short-key case described above, only shows a message.
            MsgBox("MENSAJE: No se pudo actualizar el estado del documento. " & ex.Message)
        End Try

    End Sub

    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click

        ' Exoneration and the exempt checkbox exclude each other. cbk_exonerarimp_CheckedChanged
        ' enforces the reverse direction.
        If cbk_exonerarimp.Checked = True Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        End If

        ' The dialog checks the exoneration against the client's id number, so a client must
        ' already be chosen.
        If vcedulaCliente = "" Then
            MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
            Exit Sub
        End If

        Dim frmVentanaExoneracionFacturaLocal As New frmExoneracionFacturaLocal

        frmVentanaExoneracionFacturaLocal.cedula = vcedulaCliente

        frmVentanaExoneracionFacturaLocal.frmEditar = True

        frmVentanaExoneracionFacturaLocal.ShowDialog()

        ' All six values are copied back after the dialog closes, however it was closed, replacing
        ' any earlier exoneration on this form.
        exoneracionImpuestoActivo = frmVentanaExoneracionFacturaLocal.exoneracionImpuestoActivo
        codigoTipoExoneracion = frmVentanaExoneracionFacturaLocal.codigoTipoExoneracion
        codigoAutorizacionExoneracion = frmVentanaExoneracionFacturaLocal.codigoAutorizacionExoneracion
        nombreInstitucionExoneracion = frmVentanaExoneracionFacturaLocal.nombreInstitucionExoneracion
        porcentajeExoneracion = frmVentanaExoneracionFacturaLocal.porcentajeExoneracion
        fechaEmisionExoneracion = frmVentanaExoneracionFacturaLocal.fechaEmisionExoneracion

        If exoneracionImpuestoActivo = True Then
            lblExoneracionActiva.Visible = True
        Else
            lblExoneracionActiva.Visible = False
        End If

    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged

        ' Unchecking here raises this event again, but the second time the condition is false, so
        ' there is no loop.
        If exoneracionImpuestoActivo = True And cbk_exonerarimp.Checked = True Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If

    End Sub

    Private Sub btn_traerpeso_Click(sender As Object, e As EventArgs) Handles btn_traerpeso.Click

        ' Reads the scale on the fixed port COM3. The utility signals an unstable reading with the
        ' string "ERROR".
        Dim peso As String = Utils.TraerPesoRomana("COM3")

        If peso = "ERROR" Then
            MsgBox("ERROR: Peso insteable, vuelva a intentarlo.")
            Exit Sub
        End If

        txtCantidad.Text = peso

    End Sub

    Private Sub AsignarPrecioVentaDefault(precio As String)

        Select Case precio
            ' "1" and unknown values clear both tiers. "2" or "3" checks one box, and its handler
            ' unchecks the other.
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

    Private Function ObtenerPrecioVentaDefault() As String

        ' Tier 2 wins if both are somehow checked, and "1" is the fallback. So
        ' AsignarPrecioVentaDefault followed by this returns the same tier, and unknown input
        ' comes back as "1".
        If chkPrecioVenta2.Checked = True Then
            ObtenerPrecioVentaDefault = "2"
        ElseIf chkPrecioVenta3.Checked = True Then
            ObtenerPrecioVentaDefault = "3"
        Else
            ObtenerPrecioVentaDefault = "1"
        End If

    End Function

    Private Sub chkPrecioVenta2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta2.CheckedChanged

        If chkPrecioVenta2.Checked = True Then
            ' The other box is unchecked first, and its handler sets precioVentaDefault to "" and
            ' re-enables txtprecio. The assignments that follow run afterwards, so they win.
            chkPrecioVenta3.Checked = False
            txtprecio.Text = ""
            txtprecio.Enabled = False
            precioVentaDefault = "2"
        Else
            txtprecio.Enabled = True
            precioVentaDefault = ""
        End If

    End Sub

    Private Sub chkPrecioVenta3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrecioVenta3.CheckedChanged

        If chkPrecioVenta3.Checked = True Then
            ' Mirrors the tier 2 handler: unchecking tier 2 first lets this handler's disable and
            ' "3" assignment take effect last.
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
