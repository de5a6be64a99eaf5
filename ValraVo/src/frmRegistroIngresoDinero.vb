''' <summary>
''' Records a money inflow into the user's cash register, or shows an existing one for reversal, by
''' sending the motive, amount, payment method, currency, exchange rate and notes to the web
''' service. On load, the service's register status decides whether the form may open. In new mode,
''' the payment-method and currency lists are filled, and the global currency's current rate is
''' fetched. Typing an amount or receiving a rate recomputes a converted subtotal. CargarEditar must
''' run before the form loads, because it sets frmEditar, which makes Load skip list loading and
''' show the record id and active checkbox.
''' </summary>
Public Class frmRegistroIngresoDinero
    ''' <summary>
    ''' Set to True only by CargarEditar. Load reads it to choose between new-entry setup and
    ''' edit-mode display.
    ''' </summary>
    Dim frmEditar As Boolean = False
    Dim vLocalizacion As String = ""
    Dim vindFactNueva As String = "N" 'Sirve para tener el control de cuando genera factuas nuevas. no debe ser mas de uno.
    Private validacion As Boolean = True
    Private RspuestaValidacion As String = ""
    ''' <summary>
    ''' Outcome of ValidarCampos, read by btnEmitir_Click. The message holds only the last failed
    ''' check.
    ''' </summary>
    Private validacionPro As Boolean = True
    Private RspuestaValidacionPro As String = ""
    Private PagoguardadoP As Boolean = False
    Private montoPendienteNuevo As Decimal = 0

    'Valida que el ingreso tenga motivo, monto, medio de pago y moneda.
    Private Sub ValidarCampos()
        ' Each check below overwrites the message, so when several fields are missing the motive
        ' message wins, then amount, payment method and currency. Observations are never rejected:
        ' an empty box is filled with a default text so the service always receives a value.
        validacionPro = True
        RspuestaValidacionPro = ""
        If txtobservaciones.Text = "" Then
            txtobservaciones.Text = "SIN OBSERVACIONES"
        End If
        If Trim(txtmondeda.SelectedValue = "-") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar una Moneda"
        End If
        If Trim(txtmedioPago.SelectedValue = "-") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un medio de Pago"
        End If
        If Trim(txtmonto.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Debe indicar un Monto"
        End If
        If Trim(txtmotivo.Text = "") = True Then
            validacionPro = False
            RspuestaValidacionPro = "Favor indicar un motivo del ingreso o Entrada de dinero"
        End If

    End Sub


    ''Cargar atravez de un procedimiento los medios de pagos
    Public Sub CargarMediosPagos()
        ' This client, read from Instancia before the Try, is the one every Catch aborts. The call
        ' itself goes through a second read of the same property.
        Dim ProxyService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Mediante el Proxy Admite la conexion.
            Dim ProxyServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsMediosPago As DataSet = New DataSet()
            'llamar al metodo WCF
            dsMediosPago = ProxyServiceWS.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)
            txtmedioPago.DataSource = dsMediosPago.Tables(0)
            txtmedioPago.DisplayMember = "Forma de pago"
            txtmedioPago.ValueMember = "Codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        End Try
    End Sub

    'Carga las monedas que se hagan necesarias en el sistema.
    Public Sub CargarMonedas()
        ' The currency DataSet is cached in VariablesLocales.Monedas after the first successful
        ' call. Later opens of this or any form that reads the cache bind without calling the
        ' service.
        If (VariablesLocales.Monedas.Tables.Count() = 0) Then
            Dim ProxyService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                'Mediante el Proxy Admite la conexion.
                Dim ProxyServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim dsMonedas As DataSet = New DataSet()

                'llamar al metodo WCF
                dsMonedas = ProxyServiceWS.SelectMonedas()
                VariablesLocales.Monedas = dsMonedas
                txtmondeda.DataSource = dsMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ProxyService.Abort()
                Exit Sub
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ProxyService.Abort()
                Exit Sub
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ProxyService.Abort()
                Exit Sub
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub

    ''' <summary>
    ''' Gets the current rate for the selected currency and writes it to txttipocambio. Its
    ''' TextChanged event then reruns the conversion subtotal.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim ProxyService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Mediante el Proxy Admite la conexion.
            Dim ProxyServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsTipoCambio As DataSet = New DataSet()

            ' With no currencies bound there is nothing to look up, and the rate box keeps its
            ' previous text.
            If txtmondeda.Items.Count() = 0 Then

            Else
                Dim moneda As String = txtmondeda.SelectedValue
                'llamar al metodo WCF txtmondeda.SelectedValue
                dsTipoCambio = ProxyServiceWS.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda.ToString)
                ' Only the first row's "tarifa" is used. The rate is always today's value, even
                ' when an old record is being shown.
                txttipocambio.Text = dsTipoCambio.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        End Try
    End Sub

    Private Sub frmRegistroIngresoDinero_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'El usuario , Solo Puede Abrir una caja al dia.-> Si es la misma que abrio continuar, sino No Hay Acceso
        Dim respuestacaja As String = "" 'Esta variable contiene la respuesta del servidor

        ' If the service call fails, the result is Nothing and the form is disposed.
        respuestacaja = validarCajaUsuario()
        ' Any value other than the two handled below lets the form continue to normal setup.
        If respuestacaja Is Nothing Then
            Me.Dispose()
            Return
        End If

        If respuestacaja = "CIERRE DIARIO" Then
            If (MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes) Then
                ' The closing form is shown modally, so this form is disposed only after the user
                ' finishes or cancels the closing.
                Dim vfrmCierreCajaUsuario As New frmCierreCajaUsuario
                vfrmCierreCajaUsuario.ShowDialog()
            End If
            Me.Dispose()
            Return
        End If

        If respuestacaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'", MsgBoxStyle.OkOnly, Nothing)
            Dim vfrmAperturaCaja As New frmAperturaCaja
            vfrmAperturaCaja.ShowDialog()
            Me.Dispose()
            Return
        End If

        If frmEditar = False Then

            ' Lists must be bound before SelectedValue is set, otherwise the global currency
            ' cannot be selected.
            CargarMediosPagos()
            CargarMonedas()
            txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal
            ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so the
            ' handler is called directly to load the rate for the preselected currency.
            txtmondeda_SelectionChangeCommitted(sender, e)
            lbl_id_asiganado.Visible = False
            cbactivo.Visible = False

            'El medio de pago por defecto es el segundo de la lista
            If txtmedioPago.Items.Count() > 1 Then
                ' Index 1 is used only when at least two methods exist. With one method the combo
                ' keeps its default selection.
                txtmedioPago.SelectedIndex = 1
            End If
        Else
            lbl_id_asiganado.Visible = True
            cbactivo.Visible = True
        End If

    End Sub

    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Shows the amount converted with the current rate. It is hidden when the rate box is empty or
    ''' reads exactly "1.00", so a rate of "1" still shows a subtotal. With USD as global currency,
    ''' the amount is divided by the rate and labelled with the selected currency: 5000 at rate 500
    ''' gives 10.00. Otherwise it is multiplied and labelled with the local currency: 10 at 500
    ''' gives 5,000.00.
    ''' </summary>
    Sub CargarTotalesOtrasMonedas()
        If txttipocambio.Text <> "" Then
            If txttipocambio.Text <> "1.00" Then
                If VariablesLocales.MonedaGlobal = "USD" Then
                    ' An empty or incomplete amount counts as zero for the conversion; the text
                    ' itself is left as typed.
                    Dim vMonto As Decimal = 0
                    If txtmonto.Text <> "" Then
                        Decimal.TryParse(txtmonto.Text, vMonto)
                    End If
                    lblmonedaExtranger.Visible = True
                    lblsubtotal1OM.Visible = True
                    lblmonedaExtranger.Text = txtmondeda.SelectedValue.ToString
                    ' CDec parses the rate text with the current culture. The "N2" output uses
                    ' that culture's separators.
                    lblsubtotal1OM.Text = (vMonto / CDec(txttipocambio.Text)).ToString("N2")
                Else
                    Dim vMonto As Decimal = 0
                    If txtmonto.Text <> "" Then
                        Decimal.TryParse(txtmonto.Text, vMonto)
                    End If
                    lblmonedaExtranger.Visible = True
                    lblsubtotal1OM.Visible = True
                    lblmonedaExtranger.Text = VariablesLocales.MonedaLocal
                    lblsubtotal1OM.Text = (vMonto * CDec(txttipocambio.Text)).ToString("N2")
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


    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click


        Dim ProxyService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            'Mediante el Proxy Admite la conexion.
            Dim ProxyServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' Validation runs inside the Try but before any service call, so a failed check
            ' returns without contacting the server.
            ValidarCampos()
            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                Return
            End If

            'MONTO siempre en su moneda extranjera
            If ProxyServiceWS.ProcesoIngresosEntradas(VariablesLocales.id_cliente_ws, lbl_id_asiganado.Text, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion,
                                                      txtmotivo.Text, txtmonto.Text, txtmedioPago.Text, txtmondeda.SelectedValue, txttipocambio.Text, txtobservaciones.Text,
                                                      CInt(cbactivo.CheckState), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria) = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                ' A False answer closes the form, while success only hides it, so a successful
                ' instance stays alive for the caller.
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                Me.Hide()
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Sub
        End Try
    End Sub

    'Sobrecargar el formulario para esxtraer datos
    Public Sub CargarEditar(id As String, motivo As String, monto As String, medioPago As String, moneda As String, observaciones As String, esreverado As String, Fecha As String)
        lbl_id_asiganado.Text = id.ToString
        txtmotivo.Text = motivo.ToString
        txtmonto.Text = monto.ToString
        CargarMediosPagos()
        ' The stored method must match a "Codigo" value in the active methods list. If it does
        ' not, the combo keeps its current selection.
        txtmedioPago.SelectedValue = medioPago.ToString

        CargarMonedas()
        txtmondeda.SelectedValue = moneda.ToString

        'NO SE PUEDE CARGAR EL TIPO DE CAMBIO HISTORICO, SE USA EL ACTUAL.
        txtmondeda_SelectionChangeCommitted(txtmondeda, Nothing)

        txtobservaciones.Text = observaciones.ToString
        txtmotivo.Enabled = False
        txtmonto.Enabled = False
        txtmedioPago.Enabled = False
        txtmondeda.Enabled = False
        txtobservaciones.Enabled = False
        Dim dd As String = VariablesLocales.GetFormattedDate()
        'Bloqueos si viene reversado o es de otro dia
        If esreverado = "Reversado" Or dd <> Fecha Then
            'Ocultar los botones , y verificaciones. 
            cbactivo.Enabled = False
            btnEmitir.Enabled = False
        End If

        frmEditar = True

    End Sub
    'Validar el Estado de la caja del usuario 
    Private Function validarCajaUsuario() As String

        Dim ProxyService As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        'Mediante el Proxy Admite la conexion.
        Try
            Dim ProxyServiceWS As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsCaja As DataSet = New DataSet()
            dsCaja = ProxyServiceWS.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            Return dsCaja.Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Function
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ProxyService.Abort()
            Exit Function
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ProxyService.Abort()
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Filters keystrokes for the amount: Backspace, digits and one decimal point, with at most two
    ''' decimals after it.
    ''' </summary>
    Private Sub txtmonto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmonto.KeyPress
        'Si desean agregar algun caracter permitido agreguelo a la siguiente condicion

        'Solo permite números y puntos decimales
        If Convert.ToInt16(e.KeyChar).ToString = Keys.Back Then
            e.Handled = False
            Exit Sub
        End If

        Dim sw As Boolean = False
        Dim count As Integer = 0

        ' Counting starts at the point itself. The Min expression yields the count before
        ' increment, so the third character from the point onward, meaning the point plus two
        ' decimals, blocks all further keys. For "12.34" the counts run 0, 1, 2, and the next key
        ' is rejected wherever the caret is.
        For i As Integer = 0 To txtmonto.Text.Length - 1
            If txtmonto.Text(i) = "." Then
                sw = True
            End If
            If sw = True Then
                If Math.Min(System.Threading.Interlocked.Increment(count), count - 1) >= 2 Then
                    e.Handled = True
                    Exit Sub
                End If
            End If
        Next

        ' Codes 48 through 57 are the digits '0' to '9'.
        If Convert.ToInt16(e.KeyChar).ToString >= 48 Then
            If Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                e.Handled = False
                Exit Sub
            End If
        End If

        ' Code 46 is '.', which is accepted only if the text has no point yet.
        If Convert.ToInt16(e.KeyChar).ToString = 46 Then
            e.Handled = If(sw = True, True, False)
            Exit Sub
        End If

        ' Any other key, such as letters, minus or a comma, is discarded.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Recalculating on every text change keeps the converted subtotal in step with the amount.
    ''' Pasted or partial text counts as zero there.
    ''' </summary>
    Private Sub txtmonto_TextChanged(sender As Object, e As EventArgs) Handles txtmonto.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub
End Class
