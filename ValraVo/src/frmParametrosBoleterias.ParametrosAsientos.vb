' Keeps the settings of one seating area for an event location: it checks the form, sends one
' attribute and value pair (optionally tied to a row and seat) to the web service, and reloads the
' stored settings into a grid and checkboxes. Each button handler picks the attribute and a TRUE
' or FALSE value from the checkboxes and saves through CargarParametrosGeneralesAsientosysillas,
' which validates first and, on success, calls CargarGridParametrosGeneralesAsientosysillas to
' redisplay. The product code and location code text boxes are the keys for both saving and
' reloading. The CheckedChanged handlers keep the even/odd/none trio and the manual/automatic pair
' exclusive, even when code sets them.
Imports System.ServiceModel

Partial Public Class frmParametrosBoleterias
    Inherits System.Windows.Forms.Form

#Region "VALIDACIONES"

    ''' <summary>
    ''' Returns False at the first failing rule and shows its message, so a save never reaches the
    ''' web service while a rule fails. The location fields from the previous tab come first, then
    ''' the row sizing, then the product fields and the checkbox conflicts.
    ''' </summary>
    Private Function ValidacionesTab_ParametrosGeneralesAsientosysillas() As Boolean
        If Trim(txt_cod_localiza_evento.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_nombre_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_detalle_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_correo_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_telefono_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(TXT_persona_referencia.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False
        ElseIf Trim(TXT_horario_regular.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False
        Else
            ' The check state is turned into text and then read as a Boolean, so any state other
            ' than Unchecked counts as set. Row and seat counts are required only for numbered
            ' areas.
            If Trim(CBK_is_numerada.CheckState) Then
                If Trim(txt_filas.Text) = "" Or (Trim(txt_filas.Text)) = "0" Then
                    MessageBox.Show("Por favor escriba el número de filas, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                    Return False
                ElseIf Trim(txt_asientos_filas.Text) = "" Or (Trim(txt_asientos_filas.Text)) = "0" Then
                    MessageBox.Show("Por favor escriba el número de asientos por cada fila, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                    Return False
                End If
            End If
            If Trim(txt_codigo_producto.Text) = "" Then
                MessageBox.Show("Por favor escriba un codigo de entrada, sera el mismo 'Cod de producto' con el que se realziran la facturacion y se localizan los reportes. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf Trim(txt_descripcion_producto.Text) = "" Then
                MessageBox.Show("Por favor escriba un nombre a la localidad o tipo de entrada, descripción de la localización del boleto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf Trim(TXT_cantidad_maximo.Text) = "" Or (Trim(TXT_cantidad_maximo.Text)) = "0.000" Or (Trim(TXT_cantidad_maximo.Text)) = "0" Then
                MessageBox.Show("Por favor escriba LA CANTIDAD MAXIMA de espacios/asientos/boletos. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf Trim(txt_precio_sin_iva.Text) = "" Then
                MessageBox.Show("Por favor escriba un precio de entrada, precio sin IVA, ya que toma los impuestos configurados en ese codigo de producto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf CBool(Trim(cbk_asientos_impares.CheckState)) And CBool(Trim(cbk_asientos_pares.CheckState)) And CBool(Trim(CBK_Ninguno_masivo.CheckState)) Then
                cbk_asientos_impares.Checked = False
                cbk_asientos_pares.Checked = False
                CBK_Ninguno_masivo.Checked = False
                MessageBox.Show("Por favor marque solo una opción de apagado PARES / IMPARES, en campos/asientos/lugares a APAGAR en el mapa del lugar. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf CBool(Trim(cbk_facturacion_manual.CheckState)) And CBool(Trim(cbk_facturacion_automatico.CheckState)) Then
                cbk_facturacion_manual.Checked = False
                cbk_facturacion_automatico.Checked = False
                MessageBox.Show("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            Else
                Return True
            End If
        End If
    End Function
#End Region

#Region "CARGAR INICIALMENTE LOS DATOS DEL GRID Y PROCESAR DATOS"
    ''' <summary>
    ''' Saves one setting. Blank row, seat, attribute or value text is sent as 0. Callers pass
    ''' integer 0 for row and seat, which arrives here as the string "0". A negative return from the
    ''' service means failure. Any other result reloads the grid and checkboxes before the success
    ''' message.
    ''' </summary>
    Private Sub CargarParametrosGeneralesAsientosysillas(fila As String, asiento_fila As String, atributo As String, valor As String)
        Dim wsP As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Validation runs before each save, so a handler that saves twice validates twice.
            If Not ValidacionesTab_ParametrosGeneralesAsientosysillas() Then
                Exit Sub
            End If

            If (ws.ProcesoEventosLocalidadesconfiguracion(VariablesLocales.id_cliente_ws, 0, txt_codigo_producto.Text, txt_cod_localiza_evento.Text, IIf(atributo = "", 0, atributo), IIf(valor = "", 0, valor), IIf(fila = "", 0, fila), IIf(asiento_fila = "", 0, asiento_fila), 1, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) < 0) Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else
                CargarGridParametrosGeneralesAsientosysillas()
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsP.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsP.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsP.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the display from the service. It clears the checkboxes, fills the grid with the
    ''' ASIENTO_APAGADO rows, and sets each checkbox from its stored attribute.
    ''' </summary>
    Private Sub CargarGridParametrosGeneralesAsientosysillas()
        Dim wsP As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Clearing first means any attribute with no stored row shows as unchecked, except
            ' billing, which defaults to automatic below.
            cbk_asientos_pares.Checked = False
            cbk_asientos_impares.Checked = False
            CBK_Ninguno_masivo.Checked = False

            cbk_facturacion_manual.Checked = False
            cbk_facturacion_automatico.Checked = False

            ' Table 0 becomes the grid source. The cell click handler expects the columns
            ' atributo, filas, asientos_filas and valor.
            Dim ds As DataSet = ws.SelectEventosLocalidadesconfiguracion(VariablesLocales.id_cliente_ws, txt_codigo_producto.Text, txt_cod_localiza_evento.Text, "ASIENTO_APAGADO")
            DGV_Asientos_apagados.DataSource = ds.Tables(0)

            Dim dt_asientos_impares As DataSet = ws.SelectEventosLocalidadesconfiguracion(VariablesLocales.id_cliente_ws, txt_codigo_producto.Text, txt_cod_localiza_evento.Text, "ACTIVARSOLOASIENTOSIMPARES")
            If dt_asientos_impares.Tables(0).Rows.Count > 0 Then
                ' Only the first returned row is read. The comparison with "TRUE" is
                ' case-sensitive, so a stored "true" leaves the box unchecked.
                If dt_asientos_impares.Tables(0).Rows(0)("atributo").ToString = "ACTIVARSOLOASIENTOSIMPARES" And dt_asientos_impares.Tables(0).Rows(0)("valor").ToString = "TRUE" Then
                    cbk_asientos_impares.Checked = True
                Else
                    cbk_asientos_impares.Checked = False
                End If
            Else
                cbk_asientos_pares.Checked = False
            End If

            ' This runs after the odd-seat check. Setting the even box fires its CheckedChanged
            ' handler, which clears the odd box, so if both are stored as TRUE the even box is the
            ' one that stays checked.
            Dim dt_asientos_pares As DataSet = ws.SelectEventosLocalidadesconfiguracion(VariablesLocales.id_cliente_ws, txt_codigo_producto.Text, txt_cod_localiza_evento.Text, "ACTIVARSOLOASIENTOSPARES")
            If dt_asientos_pares.Tables(0).Rows.Count > 0 Then
                If dt_asientos_pares.Tables(0).Rows(0)("atributo").ToString = "ACTIVARSOLOASIENTOSPARES" And dt_asientos_pares.Tables(0).Rows(0)("valor").ToString = "TRUE" Then
                    cbk_asientos_pares.Checked = True
                Else
                    cbk_asientos_pares.Checked = False
                End If
            Else
                cbk_asientos_pares.Checked = False
            End If


            ' A stored TRUE means invoices are sent at the end of the event, shown as manual. Any
            ' other value means automatic.
            Dim dt_momento_facturacion As DataSet = ws.SelectEventosLocalidadesconfiguracion(VariablesLocales.id_cliente_ws, txt_codigo_producto.Text, txt_cod_localiza_evento.Text, "ENVIOHACIENDAHASTAFINALDELEVENTO")
            If dt_momento_facturacion.Tables(0).Rows.Count > 0 Then
                If dt_momento_facturacion.Tables(0).Rows(0)("atributo").ToString = "ENVIOHACIENDAHASTAFINALDELEVENTO" And dt_momento_facturacion.Tables(0).Rows(0)("valor").ToString = "TRUE" Then
                    cbk_facturacion_manual.Checked = True
                    cbk_facturacion_automatico.Checked = False
                Else
                    cbk_facturacion_manual.Checked = False
                    cbk_facturacion_automatico.Checked = True
                End If
            Else
                ' With no stored row the automatic box is checked, and its handler clears the
                ' manual box.
                cbk_facturacion_automatico.Checked = True
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsP.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsP.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsP.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Both boxes checked shows a message and saves nothing. Manual alone saves TRUE. Any other
    ''' state, including neither box checked, saves FALSE.
    ''' </summary>
    Private Sub btn_momento_facturacion_Click(sender As Object, e As EventArgs) Handles btn_momento_facturacion.Click
        If CBool(Trim(cbk_facturacion_manual.CheckState)) And CBool(Trim(cbk_facturacion_automatico.CheckState)) Then
            MsgBox("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
        Else
            If CBool(Trim(cbk_facturacion_manual.CheckState)) And Not CBool(Trim(cbk_facturacion_automatico.CheckState)) Then
                CargarParametrosGeneralesAsientosysillas(0, 0, "ENVIOHACIENDAHASTAFINALDELEVENTO", "TRUE")
            Else
                CargarParametrosGeneralesAsientosysillas(0, 0, "ENVIOHACIENDAHASTAFINALDELEVENTO", "FALSE")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Both attributes are always written, so the stored pair can't be left as TRUE and TRUE. For
    ''' example, with only the even box checked it saves odd FALSE, then even TRUE. With neither the
    ''' even nor the none box checked it falls through to odd TRUE. Each save validates, reloads and
    ''' shows its own message, and the branch is chosen before the first reload resets the boxes.
    ''' </summary>
    Private Sub btn_desactivar_activar_pares_Click(sender As Object, e As EventArgs) Handles btn_desactivar_activar_pares.Click
        If Trim(cbk_asientos_pares.CheckState) Then
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "FALSE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "TRUE")
        ElseIf Trim(CBK_Ninguno_masivo.CheckState) Then
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "FALSE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "FALSE")
        Else
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "TRUE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "FALSE")
        End If
    End Sub

    ''' <summary>
    ''' Turns one seat off or back on, using the row and seat typed in the text boxes. Blank boxes
    ''' are sent as 0.
    ''' </summary>
    Private Sub btn_descativar_asiento_especifico_Click(sender As Object, e As EventArgs) Handles btn_descativar_asiento_especifico.Click
        If Trim(CBK_Activo_asiento_apagado.CheckState) Then
            CargarParametrosGeneralesAsientosysillas(TXT_fila_sola.Text, txt_asiento_solo.Text, "ASIENTO_APAGADO", "TRUE")
        Else
            CargarParametrosGeneralesAsientosysillas(TXT_fila_sola.Text, txt_asiento_solo.Text, "ASIENTO_APAGADO", "FALSE")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Copies the clicked row into the single-seat fields so it can be edited and saved again with
    ''' the button above.
    ''' </summary>
    Private Sub DGV_Asientos_apagados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Asientos_apagados.CellClick
        Dim row As Integer
        If DGV_Asientos_apagados.CurrentCell Is Nothing Then Exit Sub
        row = DGV_Asientos_apagados.CurrentCell.RowIndex 'El numero de la fila
        Dim fila As DataGridViewRow = DGV_Asientos_apagados.Rows(row) 'seleccionamos la fila
        ' Rows with any other attribute are refused with a message, so only seat switch-off
        ' entries can be loaded for editing.
        If fila.Cells("atributo").Value.ToString = "ASIENTO_APAGADO" Then
            TXT_fila_sola.Text = fila.Cells("filas").Value.ToString
            txt_asiento_solo.Text = fila.Cells("asientos_filas").Value.ToString
            If fila.Cells("valor").Value.ToString = "TRUE" Then
                CBK_Activo_asiento_apagado.Checked = True
            Else
                CBK_Activo_asiento_apagado.Checked = False
            End If
        Else
            MsgBox("Solamente se pueden manipular el atriburo de apago de asientos")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change, including unchecking. CheckedChanged fires only when the value
    ''' actually changes, so the two handlers stop after one round.
    ''' </summary>
    Private Sub cbk_facturacion_manual_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_facturacion_manual.CheckedChanged
        cbk_facturacion_automatico.Checked = False
    End Sub

    Private Sub cbk_facturacion_automatico_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_facturacion_automatico.CheckedChanged
        cbk_facturacion_manual.Checked = False
    End Sub

    ''' <summary>
    ''' Any change to the even box clears the other two. The odd and none handlers below mirror
    ''' this, so at most one of the three is left checked after a change.
    ''' </summary>
    Private Sub cbk_asientos_pares_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_asientos_pares.CheckedChanged
        cbk_asientos_impares.Checked = False
        CBK_Ninguno_masivo.Checked = False
    End Sub

    Private Sub cbk_asientos_impares_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_asientos_impares.CheckedChanged
        cbk_asientos_pares.Checked = False
        CBK_Ninguno_masivo.Checked = False
    End Sub

    Private Sub CBK_Ninguno_masivo_CheckedChanged(sender As Object, e As EventArgs) Handles CBK_Ninguno_masivo.CheckedChanged
        cbk_asientos_pares.Checked = False
        cbk_asientos_impares.Checked = False
    End Sub


End Class
