' Records an expense or cash withdrawal from the till, and also shows an existing one where only
' its active flag can still be changed. On load the form first asks the service whether the user's
' till may be used, then fills the payment-method and currency lists. Picking a currency fetches
' its exchange rate, and any change to the rate or the amount recalculates the converted total
' shown beside it. Edit mode is chosen by calling CargarEditar before the form loads, which fills
' and locks the fields and sets frmEditar. Emitting runs ValidarCampos into validacionPro and
' RspuestaValidacionPro, then sends the whole record in one ProcesoGastos call.
Imports System.Data.SqlClient
Imports System.Management
Imports System.ServiceModel
Public Class frmRegistroGasto
    ''' <summary>
    ''' Read by the Load handler to choose between the new-expense layout and the edit layout; only
    ''' CargarEditar sets it to True.
    ''' </summary>
    Dim frmEditar As Boolean = False
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N"

    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""

    ''' <summary>
    ''' Result of ValidarCampos, read by btnEmitir_Click right after the call; the pair is reset at
    ''' the start of every validation.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0

    ''' <summary>
    ''' Checks run in a fixed order and each failure overwrites the message, so only the last
    ''' failing check is reported. With both amount and reason empty, the user sees the reason
    ''' message.
    ''' </summary>
    Private Sub ValidarCampos()

        validacionPro = True
        RspuestaValidacionPro = ""


        ' This fills the field even when a later check fails, so the placeholder text stays in the
        ' box after an error.
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If

        ' "-" is treated as the unselected entry of the list.
        If Trim(txtmondeda.SelectedValue = "-") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar una Moneda"
        End If

        If Trim(txtmedioPago.SelectedValue = "-") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un medio de Pago"
        End If

        If Trim(txtmonto.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Monto"
        End If


        If Trim(txtmotivo.Text = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Favor indicar un motivo del gasto o salida de dinero"
        End If

    End Sub

    ''' <summary>
    ''' On any of the three caught service errors the form is hidden and the list keeps no
    ''' DataSource, which the Load handler checks to abandon the form.
    ''' </summary>
    Sub CargarMediosPagos()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsMediosPago As New DataSet
            dsMediosPago = client2.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)

            ' The list shows the "Forma de pago" column and uses "Codigo" as the selected value,
            ' which CargarEditar matches against when it preselects a method.
            txtmedioPago.DataSource = dsMediosPago.Tables(0)
            txtmedioPago.DisplayMember = "Forma de pago"
            txtmedioPago.ValueMember = "Codigo"

        Catch EX As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Aborts the client taken before the Try, so the faulted channel is not reused by this
            ' call.
            client.Abort()
            Exit Sub
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
            Exit Sub
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Currencies are fetched once and cached in VariablesLocales.Monedas; any later call, from
    ''' this or another form instance, binds the cached first table without contacting the service.
    ''' </summary>
    Sub CargarMonedas()
        If VariablesLocales.Monedas.Tables.Count = 0 Then

            'Cargo las monedas
            Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try

                Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsMonedas As New DataSet
                dsMonedas = client2.SelectMonedas()
                ' The cache is stored before binding, so a later call takes the Else branch even
                ' if binding here fails.
                VariablesLocales.Monedas = dsMonedas

                txtmondeda.DataSource = dsMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch EX As TimeoutException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                client.Abort()
                Exit Sub
            Catch ex As FaultException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                client.Abort()
                Exit Sub
            Catch ex As CommunicationException

                MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                client.Abort()
                Exit Sub
            End Try
        Else
            'Cargo las monedas
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    ''' <summary>
    ''' Setting txttipocambio.Text below raises txttipocambio_TextChanged, so fetching a rate also
    ''' recalculates the converted total.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsTipoCambio As New DataSet

            ' A non-zero item count is taken as True, so nothing is requested while the currency
            ' list is empty.
            If txtmondeda.Items.Count Then

                Dim monedaSeleccionada As String = CType(txtmondeda.SelectedValue, String)
                dsTipoCambio = client2.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, monedaSeleccionada.ToString)
                ' Only the "tarifa" column of the first returned row is used.
                txttipocambio.Text = dsTipoCambio.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch EX As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
            Exit Sub
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
            Exit Sub
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The till check must come before any list is loaded, since every non-open answer disposes the
    ''' form before it is shown.
    ''' </summary>
    Private Sub frmRegistroGasto_Load(sender As Object, e As EventArgs) Handles Me.Load
        '========================================================================================
        '               VALIDACION DE CAJA 
        '========================================================================================


        Dim Rcaja As String = ""
        Rcaja = validarCajaUsuario()

        ' "CIERRE DIARIO", "CERRADA" and a failed check stop the form, and any other answer lets it load.
        If Rcaja = "CIERRE DIARIO" Then


            Dim result4 As Integer = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)

            If result4 = MsgBoxResult.Yes Then


                Dim frm As New frmCierreCajaUsuario

                frm.ShowDialog()

            End If

            ' The form is disposed whether or not the user chose to close the till now.
            Me.Dispose()
            Exit Sub

        ElseIf Rcaja = "CERRADA" Then


            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")

            Dim frm As New frmAperturaCaja

            frm.ShowDialog()

            Me.Dispose()
            Exit Sub
        ElseIf Rcaja Is Nothing Then

            Me.Dispose()
            Exit Sub
        End If


        ' In edit mode CargarEditar has already loaded and selected everything, so only the id
        ' label and active flag are made visible here.
        If frmEditar = False Then

            ''Cuentas bloque A
            CargarMediosPagos()
            ' A Nothing DataSource means CargarMediosPagos hit a service error and returned early.
            If txtmedioPago.DataSource Is Nothing Then
                Me.Dispose()
                Exit Sub
            End If
            ''Cargo las monedas
            CargarMonedas()

            txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal
            ' Assigning SelectedValue from code does not raise SelectionChangeCommitted, so the
            ' handler is called directly to fetch the rate for the default currency.
            Me.txtmondeda_SelectionChangeCommitted(sender, e)

            lbl_id_asiganado.Visible = False
            cbactivo.Visible = False

            ' Picks the second payment method as the default, so the list needs at least two rows.
            txtmedioPago.SelectedIndex = 1


        Else

            lbl_id_asiganado.Visible = True
            cbactivo.Visible = True

        End If
    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted


        Call traertarifasTipoCambio()


    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged


        CargarTotalesOtrasMonedas()

    End Sub


    ''' <summary>
    ''' Shows the amount converted with the current rate, or hides the conversion labels when the
    ''' rate is empty or exactly the text "1.00".
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()


        'Habita los totales de las compras


        If txttipocambio.Text <> "" Then

            ' This is a text comparison, so a rate of "1" or "1.0" still shows the conversion.
            If txttipocambio.Text <> "1.00" Then


                'Ver moneda seleccionada 
                'Si la seleccionada es DOLARES ----> Pasar de dolares a colones

                If VariablesLocales.MonedaGlobal = "USD" Then

                    If txtmonto.Text = "" Then
                        ' Setting the text raises txtmonto_TextChanged, which re-enters this
                        ' method once; that pass sees "0" and does not reset it again.
                        txtmonto.Text = "0"
                    End If


                    lblmonedaExtranger.Visible = True
                    lblsubtotal1OM.Visible = True
                    lblmonedaExtranger.Text = txtmondeda.SelectedValue.ToString
                    Dim montoValor As Decimal = 0
                    ' An unparsable amount leaves montoValor at 0, so the label shows 0.00 rather
                    ' than failing.
                    Decimal.TryParse(txtmonto.Text, montoValor)
                    lblsubtotal1OM.Text = (montoValor / CType(txttipocambio.Text, Decimal)).ToString("N2")

                Else

                    If txtmonto.Text = "" Then
                        txtmonto.Text = "0"
                    End If

                    lblmonedaExtranger.Visible = True
                    lblsubtotal1OM.Visible = True
                    lblmonedaExtranger.Text = VariablesLocales.MonedaLocal
                    Dim montoValor As Decimal = 0
                    Decimal.TryParse(txtmonto.Text, montoValor)
                    ' With a non-USD global currency, an amount of 10 at rate 500 shows 5,000.00
                    ' labelled with the local currency; N2 always yields two decimals.
                    lblsubtotal1OM.Text = (montoValor * CType(txttipocambio.Text, Decimal)).ToString("N2")

                    'Si la seleccionada son COLONES, pasar de colones a dolares

                End If

            Else


                lblmonedaExtranger.Visible = False
                lblsubtotal1OM.Visible = False


            End If


        Else

            lblmonedaExtranger.Visible = False
            lblsubtotal1OM.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Validation runs inside the Try, so only service errors raised by ProcesoGastos reach the
    ''' catch blocks.
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click

        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Call ValidarCampos()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
                Exit Sub
            End If


            ' The payment method is sent as its displayed name, not its "Codigo" value, and the id
            ' label is sent as text in both modes.
            Dim valor3 As Boolean = client2.ProcesoGastos(VariablesLocales.id_cliente_ws,
                                                                        lbl_id_asiganado.Text,
                                                                        VariablesLocales.UsuarioSucursal,
                                                                        VariablesLocales.UsuarioTerminal,
                                                                        VariablesLocales.UsuarioUbicacion,
                                                                        Me.txtmotivo.Text,
                                                                        CType(txtmonto.Text, Decimal),
                                                                        txtmedioPago.Text,
                                                                        CType(txtmondeda.SelectedValue, String),
                                                                        CType(txttipocambio.Text, Decimal),
                                                                        txtobservaciones.Text,
                                                                        CType(cbactivo.CheckState, String),
                                                                        VariablesLocales.Usuario,
                                                                        VariablesLocales.ZonaHoraria)

            ' A False reply closes the form without saving anything on the client side; on success
            ' the form is only hidden.
            If valor3 = False Then

                'Si falso mostart mensaje de error No realizar cambios en memoria


                MsgBox("ERROR: Favor comunicarse con el area de Tecnología", MsgBoxStyle.OkOnly)
                Me.Close()
                Exit Sub

            End If


            MsgBox("MENSAJE: Procesado Exitosamente")


            Me.Hide()
        Catch EX As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
            Exit Sub
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
            Exit Sub
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Must be called before the form is shown, because Load reads frmEditar, which is set only at
    ''' the end of this method. It loads both lists itself, runs the currency handler to fetch the
    ''' rate, and then locks every data field.
    ''' </summary>
    Public Sub CargarEditar(ByVal id As String, ByVal motivo As String, ByVal monto As String, ByVal medioPago As String,
                            ByVal moneda As String, ByVal observaciones As String, ByVal esreverado As String, ByVal Fecha As String)

        lbl_id_asiganado.Text = id.ToString
        txtmotivo.Text = motivo.ToString
        txtmonto.Text = monto.ToString

        CargarMediosPagos()
        txtmedioPago.SelectedValue = medioPago.ToString

        CargarMonedas()
        txtmondeda.SelectedValue = moneda.ToString
        Me.txtmondeda_SelectionChangeCommitted(txtmondeda, Nothing)


        txtobservaciones.Text = observaciones.ToString


        txtmotivo.Enabled = False
        txtmonto.Enabled = False
        txtmedioPago.Enabled = False
        txtmondeda.Enabled = False
        txtobservaciones.Enabled = False


        Dim fechaHoy As String = ""
        fechaHoy = VariablesLocales.GetFormattedDate


        ' The dates are compared as strings, so Fecha must be in the same format as
        ' GetFormattedDate. A reversed record, or one from any other day, also loses the checkbox
        ' and the emit button, leaving the form read-only.
        If esreverado = "Reversado" Or fechaHoy <> Fecha Then
            cbactivo.Enabled = False
            btnEmitir.Enabled = False
        End If

        frmEditar = True

    End Sub


    ''' <summary>
    ''' Returns the "respuestacaja" text of the first row. After a caught service error it leaves by
    ''' Exit Function without setting a value, so it returns Nothing, which the Load handler treats
    ''' as a failed check.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim client As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim dtsRescajaActiva As New DataSet

        Dim Resp As String

        Try
            Dim client2 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            dtsRescajaActiva = client2.ValidarCajaUsuario(VariablesLocales.id_cliente_ws,
                                                             VariablesLocales.Usuario,
                                                             VariablesLocales.ZonaHoraria)

            Resp = dtsRescajaActiva.Tables(0).Rows(0).Item("respuestacaja").ToString

            Return Resp

        Catch EX As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            client.Abort()
            Exit Function
        Catch ex As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            client.Abort()
            Exit Function
        Catch ex As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +000 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            client.Abort()
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Allows only digits, one dot and backspace; every other key, including minus, is swallowed by
    ''' setting Handled to True.
    ''' </summary>
    Private Sub txtmonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmonto.KeyPress

        ' Code 8 is backspace, which is always let through so the user can delete even past the
        ' decimal limit.
        If Convert.ToInt16(e.KeyChar).ToString() = 8 Then

            e.Handled = False

            Exit Sub

        End If

        Dim FoundDot As Boolean = False
        Dim DecimalDigits As Integer = 0
        ' The loop also records whether the text already holds a dot, which is used below to
        ' refuse a second one.
        For i As Integer = 0 To txtmonto.Text.Length - 1
            If txtmonto.Text(i) = "." Then
                FoundDot = True
            End If
            If FoundDot AndAlso txtmonto.SelectionLength = 0 AndAlso txtmonto.SelectionStart > txtmonto.Text.IndexOf(".") Then
                ' Counting starts at the dot itself, and the Min yields the count before this
                ' increment. With "5.25" the dot, 2 and 5 score 0, 1 and 2, so any further key is
                ' refused. The limit applies only when the caret is after the dot and nothing is
                ' selected.
                If Math.Min(Threading.Interlocked.Increment(DecimalDigits), DecimalDigits - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next


        ' Codes 48 to 57 are the digits 0 to 9; they are let through only if the decimal check
        ' above did not already refuse the key.
        If Convert.ToInt16(e.KeyChar).ToString() >= 48 Then

            If Convert.ToInt16(e.KeyChar).ToString() <= 57 Then

                e.Handled = False
                Exit Sub

            End If

        End If

        If Convert.ToInt16(e.KeyChar).ToString() = 46 Then

            ' A dot is accepted only when none is present yet. With "12.5" a second dot is
            ' refused.
            e.Handled = If(FoundDot, True, False)
            Exit Sub

        End If

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Any edit to the amount, including a paste that bypasses KeyPress, refreshes the converted
    ''' total.
    ''' </summary>
    Private Sub txtmonto_TextChanged(sender As Object, e As EventArgs) Handles txtmonto.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
End Class
