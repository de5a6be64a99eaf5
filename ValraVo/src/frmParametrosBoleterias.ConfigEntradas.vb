' Manages the entry configuration part of the form. A save button sends the entry fields to a web
' service and reloads the grid of entries for the current event code. Clicking a grid row copies
' that row back into the fields and loads its image from the row's URL. KeyPress handlers limit
' the numeric fields to digits, one dot and at most two characters after it, and KeyUp handlers on
' the row and seat fields recompute the maximum quantity. The text fields are the shared state:
' the grid click fills them, the save reads them, and the id returned by a save is written back
' into them.
Imports System.ComponentModel

Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the entry currently shown in the fields, then refreshes the grid so it shows what the
    ''' service stored.
    ''' </summary>
    Private Sub btn_conf_entradas_Click(sender As Object, e As EventArgs) Handles btn_conf_entradas.Click
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'clases/FentabexToolsServiceClientInstance.vb

        Try
            Dim ws1 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'clases/FentabexToolsServiceClientInstance.vb

            ' When the check returns False, the handler returns before any service call is made,
            ' so nothing is sent.
            If ValidacionesTab_proce_entradas() = False Then
                Return
            End If
            'Ingreso o Actualización
            Dim id_config As Integer


            ' Each numeric field that is empty is sent as 0, and otherwise its text is passed as
            ' typed. An empty id field therefore sends 0. The two check boxes pass their
            ' CheckState values, and the client id, user and time zone come from VariablesLocales.
            id_config = ws1.ProcesoEventosLocalidadesconfiguracionProducto(VariablesLocales.id_cliente_ws, IIf(txt_id_entrada.Text = "", 0, txt_id_entrada.Text), txt_cod_localiza_evento.Text, txt_codigo_producto.Text, txt_descripcion_producto.Text, lbl_ruta_url_imagen_detalle.Text, IIf(TXT_cantidad_maximo.Text = "", 0, TXT_cantidad_maximo.Text), IIf(txt_cantidad_minima.Text = "", 0, txt_cantidad_minima.Text), IIf(txt_precio_sin_iva.Text = "", 0, txt_precio_sin_iva.Text), IIf(txt_precio_promo_previo.Text = "", 0, txt_precio_promo_previo.Text), IIf(txt_filas.Text = "", 0, txt_filas.Text), IIf(txt_asientos_filas.Text = "", 0, txt_asientos_filas.Text), CBK_is_numerada.CheckState, CBK_activo_entrada.CheckState, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' A negative result is the only failure signal checked here. Zero or any positive
            ' value is treated as success.
            If id_config < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else

                ' Writing the returned id back means the next click sends this id instead of 0.
                ' For example, if a first save returns 57, a second save sends 57.
                txt_id_entrada.Text = id_config.ToString
                ' The grid is reloaded for the same event code so the saved row appears with its
                ' stored values.
                CargarGridConfientradas()
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As TimeoutException
            ' On a timeout the handler shows a message, hides the form and aborts the client
            ' fetched at the top of the handler. Abort is used because a faulted channel cannot be
            ' closed gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay above
            ' the CommunicationException one. If it were moved below, it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            ' Any other communication failure is handled in the same way: message, hide the form,
            ' abort the client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' Loads every configuration for the event code typed in txt_cod_localiza_evento, passing 0 as
    ''' the second argument, and binds only the first returned table.
    ''' </summary>
    Private Sub CargarGridConfientradas()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'clases/FentabexToolsServiceClientInstance.vb
        Try
            Dim ds As DataSet
            ds = FentabexToolsServiceClientInstance.Instancia.SelectEventosLocalidadesconfiguracionProducto(VariablesLocales.id_cliente_ws, 0, txt_cod_localiza_evento.Text)
            ' CellClick reads cells by column name, such as id, activo and precio_final_iva, so
            ' the returned table must keep those names.
            DGV_entradas_evento.DataSource = ds.Tables(0)
        Catch ex As TimeoutException
            ' Service errors during the reload get the same message, hide and abort treatment as
            ' in the save handler.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the edit fields and check boxes, shows its image, and
    ''' finally calls the seats and chairs grid loader.
    ''' </summary>
    Private Sub DGV_entradas_evento_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_entradas_evento.CellClick

        Dim RowSeleccionada As Integer
        ' Guards the case where there is no current cell, for example when the grid is empty.
        If DGV_entradas_evento.CurrentCell Is Nothing Then Exit Sub
        RowSeleccionada = DGV_entradas_evento.CurrentCell.RowIndex
        Dim row As DataGridViewRow = Me.DGV_entradas_evento.Rows(RowSeleccionada)
        ' A DBNull cell becomes an empty string through ToString, so an empty value clears the
        ' field.
        txt_id_entrada.Text = row.Cells("id").Value.ToString
        txt_cod_localiza_evento.Text = row.Cells("cod_localiza_evento").Value.ToString
        txt_codigo_producto.Text = row.Cells("codigo_producto").Value.ToString
        txt_descripcion_producto.Text = row.Cells("descripcion_producto").Value.ToString
        TXT_cantidad_maximo.Text = row.Cells("cantidad_maximo").Value.ToString
        txt_cantidad_minima.Text = row.Cells("cantidad_minima").Value.ToString
        txt_precio_sin_iva.Text = row.Cells("precio_sin_iva").Value.ToString
        txt_precio_promo_previo.Text = row.Cells("precio_promo_previo").Value.ToString
        txt_filas.Text = row.Cells("filas").Value.ToString
        txt_asientos_filas.Text = row.Cells("asientos_filas").Value.ToString
        ' The cell text is converted to a CheckState, so numeric text 0, 1 or 2 maps to Unchecked,
        ' Checked or Indeterminate.
        CBK_is_numerada.CheckState = row.Cells("is_numerada").Value.ToString
        ' The URL is also placed in lbl_ruta_url_imagen_detalle because the save handler sends
        ' that label's text as the image URL.
        lbl_ruta_url_imagen_detalle.Text = row.Cells("url_imagen_detalle").Value.ToString
        lbl_url_imagen_detalle.Text = row.Cells("url_imagen_detalle").Value.ToString

        Dim url_complet1 As String
        url_complet1 = row.Cells("url_imagen_detalle").Value.ToString

        Dim webClient As New System.Net.WebClient
        Dim result As Byte()
        ' The image is only fetched when the URL is not empty. With an empty URL, the picture box
        ' keeps whatever image it already showed.
        If url_complet1 <> "" Then
            Try
                ' The download is synchronous, so the form does not respond until it finishes or
                ' fails.
                result = webClient.DownloadData(url_complet1)
                Dim mstream As System.IO.MemoryStream
                mstream = New System.IO.MemoryStream(result)
                ' The downloaded bytes are decoded into a Bitmap from memory, without writing a
                ' file.
                Dim bm As Bitmap = CType(Bitmap.FromStream(mstream), Bitmap)
                Me.pic_url_imagen_detalle.Image = bm
            Catch ex As System.Net.WebException
                ' A network failure clears the picture instead of leaving the previous entry's
                ' image.
                Me.pic_url_imagen_detalle.Image = Nothing
            End Try

        End If

        ' The activo text is converted to a CheckState in the same way as is_numerada above.
        CBK_activo_entrada.CheckState = row.Cells("activo").Value.ToString
        lbl_precio_final.Text = row.Cells("precio_final_iva").Value.ToString
        ' This call comes last, after every field has been filled from the row.
        CargarGridParametrosGeneralesAsientosysillas()

    End Sub

    ''' <summary>
    ''' Limits typing to a decimal amount with at most two characters after a single dot.
    ''' </summary>
    Private Sub txt_precio_sin_iva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_precio_sin_iva.KeyPress
        ' Key code 8 is backspace. It is always accepted, so the user can still delete text after
        ' the limits below are reached.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        ' The loop counts the dot and every character after it, across the whole text rather than
        ' from the caret. With "12.3" the count is 2, so one more digit is allowed. With "12.34"
        ' the count reaches 3, so every key except backspace is refused.
        For i = 0 To txt_precio_sin_iva.Text.Length - 1
            If txt_precio_sin_iva.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        ' Codes 48 to 57 are the digits 0 to 9, which are accepted.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        ' Code 46 is the dot. It is accepted only when the text has no dot yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False

            End If
            Exit Sub
        End If
        ' Any other key is refused, including minus signs, commas, spaces and letters.
        e.Handled = True

    End Sub
    ''' <summary>
    ''' Applies the same filter as the price without IVA, with the same two-decimal limit and the
    ''' same single dot rule.
    ''' </summary>
    Private Sub txt_precio_promo_previo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_precio_promo_previo.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To txt_precio_promo_previo.Text.Length - 1
            If txt_precio_promo_previo.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False

            End If
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Checks the address when focus tries to leave the field. The user chooses between fixing it
    ''' and moving on.
    ''' </summary>
    Private Sub txt_correo_lugar_Validating(sender As Object, e As CancelEventArgs) Handles txt_correo_lugar.Validating


        If VariablesLocales.EmailAddressCheck(txt_correo_lugar.Text) = False Then

            Dim result As DialogResult = MessageBox.Show("El email no es válido. Por favor ingrese un email válido, desea corregirlo?",
                                                         "Email con formato incorrecto",
                                                         MessageBoxButtons.YesNo,
                                                         MessageBoxIcon.Error)

            ' Answering Yes cancels validation, so focus stays in the field. Answering No lets
            ' focus move on and keeps the invalid address in the field.
            If result = DialogResult.Yes Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same decimal filter, so only digits, one dot and backspace can be typed. Spaces,
    ''' dashes and plus signs are refused.
    ''' </summary>
    Private Sub txt_telefono_lugar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_telefono_lugar.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To txt_telefono_lugar.Text.Length - 1
            If txt_telefono_lugar.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False

            End If
            Exit Sub
        End If
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Accepts the same characters as the price fields, but either KeyUp handler below replaces
    ''' this text whenever rows or seats change.
    ''' </summary>
    Private Sub TXT_cantidad_maximo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_cantidad_maximo.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To TXT_cantidad_maximo.Text.Length - 1
            If TXT_cantidad_maximo.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False
            End If
            Exit Sub
        End If
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Filters the row count. Its KeyUp handler recomputes the maximum after each key.
    ''' </summary>
    Private Sub txt_filas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_filas.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        ' A dot is accepted here, but the KeyUp product uses only the whole part of this text.
        For i = 0 To txt_filas.Text.Length - 1
            If txt_filas.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False
            End If
            Exit Sub
        End If
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Filters the seats per row in the same way as the row count. Its KeyUp handler also
    ''' recomputes the maximum.
    ''' </summary>
    Private Sub txt_asientos_filas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_asientos_filas.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To txt_asientos_filas.Text.Length - 1
            If txt_asientos_filas.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False
            End If
            Exit Sub
        End If
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Applies the same digit, single dot and two-character limit filter to the single row field.
    ''' </summary>
    Private Sub TXT_fila_sola_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_fila_sola.KeyPress
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To TXT_fila_sola.Text.Length - 1
            If TXT_fila_sola.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False
            End If
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Applies the same filter to the single seat field.
    ''' </summary>
    Private Sub txt_asiento_solo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_asiento_solo.KeyPress

        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            e.Handled = False

            Exit Sub
        End If
        Dim punto As Boolean = False
        Dim cantidad_decimales As Integer = 0
        For i = 0 To txt_asiento_solo.Text.Length - 1
            If txt_asiento_solo.Text(i) = Chr(46) Then
                punto = True
            End If

            If punto = True Then
                cantidad_decimales += 1
            End If

            If cantidad_decimales > 2 Then
                e.Handled = True
                Exit Sub
            End If
        Next

        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            If punto = True Then
                e.Handled = True
            Else
                e.Handled = False
            End If
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub txt_filas_KeyUp(sender As Object, e As KeyEventArgs) Handles txt_filas.KeyUp
        Dim total_col As Integer = 0
        ' Rows times seats per row, e.g. 10 rows and 20 seats give 200, which overwrites any
        ' maximum typed by hand. An empty field counts as 0. Only the whole part of each value
        ' is used, and a product above Integer.MaxValue throws OverflowException.
        total_col = CInt(Int(Val(txt_filas.Text))) * CInt(Int(Val(txt_asientos_filas.Text)))
        TXT_cantidad_maximo.Text = CStr(total_col)
    End Sub

    ''' <summary>
    ''' Repeats the rows times seats computation, so editing either field refreshes the maximum
    ''' quantity. Backspace and arrow keys also raise KeyUp and trigger it.
    ''' </summary>
    Private Sub txt_asientos_filas_KeyUp(sender As Object, e As KeyEventArgs) Handles txt_asientos_filas.KeyUp
        Dim total_col As Integer = 0
        total_col = CInt(Int(Val(txt_filas.Text))) * CInt(Int(Val(txt_asientos_filas.Text)))
        TXT_cantidad_maximo.Text = CStr(total_col)
    End Sub

End Class
