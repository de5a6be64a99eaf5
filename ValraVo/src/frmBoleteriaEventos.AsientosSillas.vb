' Manages per-event seat and billing parameters on the event ticketing form, stored through the
' service client as attribute/value rows keyed by product code and event id. Button handlers turn
' checkbox state into an attribute and a "TRUE"/"FALSE" value. They pass these to
' CargarParametrosGeneralesAsientosysillas, which validates the form, saves through
' ProcesoEventosTablaconfigParametroValor and then calls
' CargarGridParametrosGeneralesAsientosysillas. That reload refills the blocked-seat grid and
' resets the checkboxes from the stored values. CheckedChanged handlers keep each checkbox group
' to at most one checked box, and the venue grid click feeds the fields that
' ValidacionesCreaciondeevento checks.
Imports System.ServiceModel
Partial Public Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gate for every parameter save. The venue fields from the previous tab are checked first,
    ''' then row and seat sizes when the seating is numbered, then product, quantity and price, and
    ''' finally conflicting checkboxes. The first failure shows its message and returns False, so
    ''' the caller stops before contacting the service.
    ''' </summary>
    Private Function ValidacionesTab_ParametrosGeneralesAsientosysillas() As Boolean

        'validaciones default son obligatorios la seleccion del EVENTO/LUGAR PARA PODER LOS PARAMETROS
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

            ' Trim turns the CheckState into its numeric text ("1" when checked, "0" when
            ' unchecked), which the If converts back to a Boolean, so this branch runs when the
            ' numbered box is checked.
            If Trim(CBK_is_numerada.CheckState) Then
                ' Only an empty value or the literal "0" is rejected; the text is not parsed, so
                ' any other non-empty text passes.
                If Trim(txt_filas.Text) = "" Or Trim(txt_filas.Text) = "0" Then
                    MessageBox.Show("Por favor escriba el número de filas, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                    Return False
                End If
                If Trim(txt_asientos_filas.Text) = "" Or Trim(txt_asientos_filas.Text) = "0" Then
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

            ElseIf Trim(TXT_cantidad_maximo.Text) = "" Or Trim(TXT_cantidad_maximo.Text) = "0.000" Or Trim(TXT_cantidad_maximo.Text) = "0" Then
                MessageBox.Show("Por favor escriba LA CANTIDAD MAXIMA de espacios/asientos/boletos. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False

            ElseIf Trim(txt_precio_sin_iva.Text) = "" Then
                MessageBox.Show("Por favor escriba un precio de entrada, precio sin IVA, ya que toma los impuestos configurados en ese codigo de producto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf Trim(cbk_asientos_impares.CheckState) And Trim(cbk_asientos_pares.CheckState) And Trim(CBK_Ninguno_masivo.CheckState) Then
                cbk_asientos_impares.Checked = False
                cbk_asientos_pares.Checked = False
                CBK_Ninguno_masivo.Checked = False
                MessageBox.Show("Por favor marque solo una opción de apagado PARES / IMPARES, en campos/asientos/lugares a APAGAR en el mapa del lugar. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False


            ElseIf Trim(cbk_facturacion_manual.CheckState) And Trim(cbk_facturacion_automatico.CheckState) Then
                cbk_facturacion_manual.Checked = False
                cbk_facturacion_automatico.Checked = False
                MessageBox.Show("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False

            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves one attribute/value pair for the current product and event, with an optional row and
    ''' seat. It then reloads the grid and checkboxes so the form shows what the service stored.
    ''' Callers pass 0 for row and seat when the setting applies to the whole event.
    ''' </summary>
    Private Sub CargarParametrosGeneralesAsientosysillas(fila As String, asiento_fila As String, atributo As String, valor As String)

        Dim wSrvEventos = FentabexToolsServiceClientInstance.Instancia

        Try

            'TAB_parametros_agregar_asientossillas_apagados es 1 GENERAL ASIENTOS APAGADOS.

            Dim wSrvParametrosPorEventosPorLugaresPadre = FentabexToolsServiceClientInstance.Instancia

            ' Validation runs inside the Try but before any service call, so an invalid form sends
            ' nothing and leaves the grid untouched.
            If ValidacionesTab_ParametrosGeneralesAsientosysillas() = False Then Exit Sub

            ' IIf turns each empty string into 0, so an empty event id, row or seat is sent as 0.
            ' Callers that pass the integer 0 arrive here as "0" through the String parameters and
            ' are sent unchanged. A negative return from the service is treated as failure, and
            ' the grid is then not reloaded.
            If wSrvParametrosPorEventosPorLugaresPadre.ProcesoEventosTablaconfigParametroValor(id_cliente_ws, 0, txt_codigo_producto.Text, IIf(txt_id_evento.Text = "", 0, txt_id_evento.Text), IIf(atributo = "", 0, atributo), IIf(valor = "", 0, valor), IIf(fila = "", 0, fila), IIf(asiento_fila = "", 0, asiento_fila), "1", Usuario, ZonaHoraria) < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
            Else

                ' The reload comes before the success message, so the checkboxes already show the
                ' stored state when the user reads it.
                CargarGridParametrosGeneralesAsientosysillas()
                MsgBox("MENSAJE: Procesado Exitosamente")


            End If

        Catch ex As TimeoutException
            ' MB000000020_
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' On a timeout the form is hidden and the client is aborted instead of closed.
            wSrvEventos.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this catch has to stay above
            ' the CommunicationException catch or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wSrvEventos.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wSrvEventos.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Reads the stored parameters for the current product and event. It makes one query for the
    ''' blocked-seat list and one each for the odd-seat, even-seat and billing-moment flags, then
    ''' sets the checkboxes to match.
    ''' </summary>
    Private Sub CargarGridParametrosGeneralesAsientosysillas()
        Dim wSrvEventos = FentabexToolsServiceClientInstance.Instancia

        Try
            'TAB_parametros_agregar_asientossillas_apagados es 1 GENERAL ASIENTOS APAGADOS.

            Dim wSrvParametrosPorEventosPorLugaresPadre = FentabexToolsServiceClientInstance.Instancia

            ' All boxes are cleared first so a flag with no stored row does not keep an earlier
            ' check. Each assignment fires the CheckedChanged handlers, which only clear other
            ' boxes in the same group.
            cbk_asientos_pares.Checked = False
            cbk_asientos_impares.Checked = False
            CBK_Ninguno_masivo.Checked = False
            cbk_facturacion_manual.Checked = False
            cbk_facturacion_automatico.Checked = False

            'Atributo = ASIENTO_APAGADO

            Dim ds As DataSet = wSrvParametrosPorEventosPorLugaresPadre.SelectEventosTablaconfigParametroValor(id_cliente_ws, txt_codigo_producto.Text, txt_id_evento.Text, "ASIENTO_APAGADO")
            ' The grid binds directly to the first returned table. DGV_Asientos_apagados_CellClick
            ' relies on that table having the columns atributo, filas, asientos_filas and valor.
            DGV_Asientos_apagados.DataSource = ds.Tables(0)

            'ACTIVARSOLOASIENTOSIMPARES y ACTIVARSOLOASIENTOSPARES y  'CBK_Ninguno_masivo
            'selecciona segun disponibilidad la configuracion general para generar o no asientos pares y/or impares a la hora de generar los asientos y sillas
            Dim dsImpares As DataSet = wSrvParametrosPorEventosPorLugaresPadre.SelectEventosTablaconfigParametroValor(id_cliente_ws, txt_codigo_producto.Text, txt_id_evento.Text, "ACTIVARSOLOASIENTOSIMPARES")
            If dsImpares.Tables(0).Rows.Count > 0 Then
                ' A flag counts only when the first row's attribute matches and its value is
                ' exactly "TRUE". Any other value, such as "FALSE", leaves the box unchecked.
                If dsImpares.Tables(0).Rows(0).Item("atributo").ToString = "ACTIVARSOLOASIENTOSIMPARES" And dsImpares.Tables(0).Rows(0).Item("valor").ToString = "TRUE" Then
                    cbk_asientos_impares.Checked = True
                Else
                    cbk_asientos_impares.Checked = False
                End If
            Else
                cbk_asientos_pares.Checked = False
            End If

            Dim dsPares As DataSet = wSrvParametrosPorEventosPorLugaresPadre.SelectEventosTablaconfigParametroValor(id_cliente_ws, txt_codigo_producto.Text, txt_id_evento.Text, "ACTIVARSOLOASIENTOSPARES")
            If dsPares.Tables(0).Rows.Count > 0 Then
                ' This query runs after the odd-seat one. If both flags are stored as TRUE,
                ' checking pares here fires its handler, which clears impares, so the even-seat
                ' box ends up checked.
                If dsPares.Tables(0).Rows(0).Item("atributo").ToString = "ACTIVARSOLOASIENTOSPARES" And dsPares.Tables(0).Rows(0).Item("valor").ToString = "TRUE" Then
                    cbk_asientos_pares.Checked = True
                Else
                    cbk_asientos_pares.Checked = False
                End If
            Else
                cbk_asientos_pares.Checked = False
            End If

            'ENVIOHACIENDAHASTAFINALDELEVENTO
            Dim dsHaciendaxFinaldeevento As DataSet = wSrvParametrosPorEventosPorLugaresPadre.SelectEventosTablaconfigParametroValor(id_cliente_ws, txt_codigo_producto.Text, txt_id_evento.Text, "ENVIOHACIENDAHASTAFINALDELEVENTO")
            ' A stored TRUE selects manual billing (sending to Hacienda at the end of the event).
            ' A stored value other than TRUE selects automatic billing.
            If dsHaciendaxFinaldeevento.Tables(0).Rows.Count > 0 Then
                If dsHaciendaxFinaldeevento.Tables(0).Rows(0).Item("atributo").ToString = "ENVIOHACIENDAHASTAFINALDELEVENTO" And dsHaciendaxFinaldeevento.Tables(0).Rows(0).Item("valor").ToString = "TRUE" Then
                    cbk_facturacion_manual.Checked = True
                    cbk_facturacion_automatico.Checked = False
                Else
                    cbk_facturacion_manual.Checked = False
                    cbk_facturacion_automatico.Checked = True
                End If
            Else
                ' When no billing row exists, automatic billing is shown as the default.
                cbk_facturacion_automatico.Checked = True
            End If


        Catch ex As TimeoutException
            ' MB000000020_
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wSrvEventos.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wSrvEventos.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wSrvEventos.Abort()

        End Try

    End Sub


    ''' <summary>
    ''' Saves the billing-moment flag: TRUE only when manual is checked and automatic is not. Any
    ''' other state, including neither box checked, is saved as FALSE, which the reload then shows
    ''' as automatic.
    ''' </summary>
    Private Sub btn_momento_facturacion_Click(sender As Object, e As EventArgs) Handles btn_momento_facturacion.Click

        'ENVIOHACIENDAHASTAFINALDELEVENTO
        If Trim(cbk_facturacion_manual.CheckState) And Trim(cbk_facturacion_automatico.CheckState) Then
            MsgBox("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
        Else

            If Trim(cbk_facturacion_manual.CheckState) And Not Trim(cbk_facturacion_automatico.CheckState) Then
                CargarParametrosGeneralesAsientosysillas(0, 0, "ENVIOHACIENDAHASTAFINALDELEVENTO", "TRUE")
            Else
                CargarParametrosGeneralesAsientosysillas(0, 0, "ENVIOHACIENDAHASTAFINALDELEVENTO", "FALSE")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the odd/even flags as a pair. Pares checked gives odd FALSE and even TRUE. Ninguno
    ''' checked gives both FALSE. Otherwise, including when no box is checked, the result is odd
    ''' TRUE and even FALSE. Each of the two calls validates, saves, reloads and shows its own
    ''' message, so the user sees two confirmations.
    ''' </summary>
    Private Sub btn_desactivar_activar_pares_Click(sender As Object, e As EventArgs) Handles btn_desactivar_activar_pares.Click

        If Trim(cbk_asientos_pares.CheckState) Then
            'ACTIVARSOLOASIENTOSIMPARES
            'ACTIVARSOLOASIENTOSPARES
            'seteo el impar en falso, para desactivarlo y seteo el par activo true
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "FALSE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "TRUE")
        ElseIf Trim(CBK_Ninguno_masivo.CheckState) Then
            'ACTIVARSOLOASIENTOSIMPARES
            'ACTIVARSOLOASIENTOSPARES
            'seteo el impar y el par en falso, para desactivar ambos
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "FALSE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "FALSE")
        Else
            'seteo el impar en true y seteo el par en false.
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSIMPARES", "TRUE")
            CargarParametrosGeneralesAsientosysillas(0, 0, "ACTIVARSOLOASIENTOSPARES", "FALSE")
        End If

    End Sub

    ''' <summary>
    ''' Blocks or unblocks one seat. The row and seat text go to the service unchanged, and an empty
    ''' box is sent as 0. The checkbox decides whether the stored value is TRUE or FALSE.
    ''' </summary>
    Private Sub btn_descativar_asiento_especifico_Click(sender As Object, e As EventArgs) Handles btn_descativar_asiento_especifico.Click

        'ASIENTO_APAGADO
        If Trim(CBK_Activo_asiento_apagado.CheckState) Then
            CargarParametrosGeneralesAsientosysillas(TXT_fila_sola.Text, txt_asiento_solo.Text, "ASIENTO_APAGADO", "TRUE")
        Else
            CargarParametrosGeneralesAsientosysillas(TXT_fila_sola.Text, txt_asiento_solo.Text, "ASIENTO_APAGADO", "FALSE")
        End If

    End Sub

    ''' <summary>
    ''' Loads a grid row back into the single-seat fields so it can be edited and saved again with
    ''' btn_descativar_asiento_especifico. Rows whose attribute is not ASIENTO_APAGADO are refused
    ''' with a message.
    ''' </summary>
    Private Sub DGV_Asientos_apagados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Asientos_apagados.CellClick

        ' CurrentCell is used instead of e.RowIndex, and it is Nothing when the grid has no rows.
        If DGV_Asientos_apagados.CurrentCell Is Nothing Then Exit Sub
        Dim currentRowIndex As Integer = DGV_Asientos_apagados.CurrentCell.RowIndex
        Dim row = DGV_Asientos_apagados.Rows(currentRowIndex)

        If row.Cells("atributo").Value.ToString = "ASIENTO_APAGADO" Then
            TXT_fila_sola.Text = row.Cells("filas").Value.ToString
            txt_asiento_solo.Text = row.Cells("asientos_filas").Value.ToString

            ' Only the exact text "TRUE" checks the box; any other stored value unchecks it.
            If row.Cells("valor").Value.ToString = "TRUE" Then
                CBK_Activo_asiento_apagado.Checked = True
            Else
                CBK_Activo_asiento_apagado.Checked = False
            End If
        Else
            MsgBox("Solamente se pueden manipular el atriburo de apago de asientos")
        End If

    End Sub

    ''' <summary>
    ''' Each change to either billing box clears the other, including an uncheck. Setting a box to
    ''' the value it already has raises no event, so the two handlers do not call each other without
    ''' end.
    ''' </summary>
    Private Sub cbk_facturacion_manual_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_facturacion_manual.CheckedChanged
        cbk_facturacion_automatico.Checked = False
    End Sub

    Private Sub cbk_facturacion_automatico_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_facturacion_automatico.CheckedChanged
        cbk_facturacion_manual.Checked = False
    End Sub

    ''' <summary>
    ''' The three seat-option handlers keep the group to at most one checked box. Whichever box was
    ''' changed last clears the other two.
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

    Private Sub DGV_Config_lugares_CellClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Config_lugares.CellClick
        ' The header row (-1) picks nothing. The chosen venue fills the venue fields and its tickets.
        If e.RowIndex < 0 Then Exit Sub
        ' This code is what ValidacionesCreaciondeevento requires in
        ' txt_cod_localiza_evento_afuera. CargardatosLugarEvento runs after it is set.
        txt_cod_localiza_evento_afuera.Text = DGV_Config_lugares.Rows(e.RowIndex).Cells("cod_localiza_evento").Value.ToString
        CargardatosLugarEvento()
    End Sub

    ''' <summary>
    ''' Checks the fields needed to create an event: the venue fields, then the venue code chosen
    ''' from the grid, then the event name and description. It stops at the first empty one, shows
    ''' its message and returns False.
    ''' </summary>
    Private Function ValidacionesCreaciondeevento() As Boolean
        If Trim(txt_cod_localiza_evento.Text) = "" Then
            MessageBox.Show("Por favor escriba un codigo de localizacion para un lugar de evento, debe ser menor a 4 caracteres. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_nombre_lugar.Text) = "" Then
            MessageBox.Show("Por favor escriba el nombre del lugar del evento, en donde se realizan. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_detalle_lugar.Text) = "" Then
            MessageBox.Show("Por favor escriba un detalle del lugar del evento, en donde se realizan. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_correo_lugar.Text) = "" Then
            MessageBox.Show("Por favor escriba un correo del directo del lugar del evento, en donde se realizan, para continuar.")
            Return False
        ElseIf Trim(txt_telefono_lugar.Text) = "" Then
            MessageBox.Show("Por favor escriba un teléfono del directo del lugar del evento, en donde se realizan, para continuar.")
            Return False
        ElseIf Trim(TXT_persona_referencia.Text) = "" Then
            MessageBox.Show("Por favor escriba una persona de contacto del directo del lugar del evento, en donde se realizan, para continuar.")
            Return False
        ElseIf Trim(TXT_horario_regular.Text) = "" Then
            MessageBox.Show("Por favor escriba cuidadosamente los datos del contrato Fentabex, (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_cod_localiza_evento_afuera.Text) = "" Then
            MessageBox.Show("Por favor elija del 'cuadro' de arriba algunas de las configuraciones ACTIVAS definidas previamente por los administradores. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_nombre_evento.Text) = "" Then
            MessageBox.Show("Por favor elija él nombre del EVENTO A PROGRAMAR. En en 'cuadro' de arriba debe elejir alguna de las configuraciones ACTIVAS definidas previamente por los administradores. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_descripcion_evento.Text) = "" Then
            MessageBox.Show("Por favor elija del 'cuadro' de arriba algunas de las configuraciones ACTIVAS definidas previamente por los administradores. (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        End If

        ' True is reached only when every listed field has non-blank text.
        Return True

    End Function
End Class
