' Fills this form's combo boxes from a remote service client and drives the Emitir button, which
' validates the form and then either registers a note against the loaded invoice or saves a new
' full invoice. Each loader binds the first table of a returned DataSet to a combo, using fixed
' display and value column names. Payment methods, currencies and credit terms are cached in
' VariablesLocales so later loads reuse them. ValidarCampos writes its verdict to the shared
' fields validacion and RspuestaValidacion, which btnEmitir_Click reads right after calling it. On
' success btnEmitir_Click stores the note number in txt_n_nc, and EliminarNCSinTerminar refuses to
' run while that box is empty.
Imports System.ServiceModel

Partial Public Class frmNDClienteVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the active accounts and payment forms for the current client id into txtFormaPago. The
    ''' Codigo column becomes SelectedValue, and ValidarCampos checks it against the "-"
    ''' placeholder.
    ''' </summary>
    Public Sub CargarComboCuentasFormasPago()
        ' This client is obtained before the Try so the catch handlers can reach it and abort it.
        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dcClientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDatosbusquedadatosb As New DataSet
            vDatosbusquedadatosb = dcClientews.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)

            ' Only the first table of the DataSet is bound. The display and value member names
            ' below must match that table's column names exactly.
            txtFormaPago.DataSource = vDatosbusquedadatosb.Tables(0)
            txtFormaPago.DisplayMember = "Forma de pago"
            txtFormaPago.ValueMember = "Codigo"

        Catch ex As TimeoutException
            Dim exs1 As TimeoutException = ex
            ' On each of the three service errors the user sees a message, the form is hidden and
            ' the client is aborted. Abort is used because a WCF client that has faulted cannot be
            ' closed normally.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            Dim exs2 As FaultException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            ' FaultException derives from CommunicationException, so its handler must stay above
            ' this one to be reached. TimeoutException is not a CommunicationException and is
            ' caught separately, first.
            Dim exs3 As CommunicationException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' When vISNCNueva is False, the note is registered against the loaded invoice through the
    ''' service. Otherwise the form is validated and saved as a new full invoice through
    ''' GuardarFacturaCompleta.
    ''' </summary>
    Private Sub btnEmitir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmitir.Click

        If vISNCNueva = False Then
            ' A mismatch in either value blocks the note. For example, a user on the matching
            ' branch but at a different terminal still exits here.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de Débito y enviarla a Hacienda", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim CajaAbiertaCerradaSinAbrir As String = ""
            CajaAbiertaCerradaSinAbrir = validarCajaUsuario()
            ' A Nothing result stops emission, and this method shows no message of its own.
            If CajaAbiertaCerradaSinAbrir Is Nothing Then Exit Sub

            'rutinas de validacion de cierre de cajas
            If CajaAbiertaCerradaSinAbrir = "CIERRE DIARIO" Then
                Dim Opcbtn As MsgBoxResult = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                If Opcbtn = MsgBoxResult.Yes Then
                    'Abre el formulario de cierre forzado
                    Dim vfrmCierreCaja As New frmCierreCajaUsuario()
                    vfrmCierreCaja.ShowDialog()

                End If
                ' The form is disposed whether the user answered Yes or No, so emission never
                ' continues under a daily close.
                Dispose()
                Exit Sub
            End If

            If CajaAbiertaCerradaSinAbrir = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'", MsgBoxStyle.OkOnly)
                Dim vfrmAperturaCaja As New frmAperturaCaja()
                ' The cash-opening form is shown modally and then this form is disposed. Any other
                ' returned state falls through to field validation.
                vfrmAperturaCaja.ShowDialog()
                Dispose()
                Exit Sub
            End If


            ' ValidarCampos sets validacion and RspuestaValidacion, so those fields are only
            ' meaningful after this call.
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion, MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim VNnotaCredito As Integer
            ' txtFormaPago.Text passes the displayed text, not its Codigo value. The motive, by
            ' contrast, is passed as CBMotivosNC.SelectedValue.
            VNnotaCredito = FentabexToolsServiceClientInstance.Instancia.ProcesoNCClientes(VariablesLocales.id_cliente_ws, txtDocu.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtFormaPago.Text, CBMotivosNC.SelectedValue, txtobservacionNC.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            ' The sign of the return value decides the outcome. A negative value closes the form.
            ' Zero means the invoice already has an annulment note, and the form stays open. A
            ' positive value is the new note id.
            If VNnotaCredito < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología", MsgBoxStyle.OkOnly)
                Close()
                Exit Sub
            ElseIf VNnotaCredito = 0 Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación", MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                vIdNotaCredito = VNnotaCredito
                ' Storing the id in txt_n_nc is what later lets EliminarNCSinTerminar act on this
                ' note.
                txt_n_nc.Text = vIdNotaCredito
                MsgBox("MENSAJE: Procesado Exitosamente", MsgBoxStyle.OkOnly)
            End If


            ' Payment history and invoice data are reloaded so the form shows the newly created
            ' note.
            CargarHistoricoPagos()
            traerDatosVerFactura()

            ' The regime decides which follow-up buttons are enabled. SimplificadoConHacienda
            ' enables both sending and email. SimplificadoSinHacienda enables only email. Any
            ' other regime enables only sending.
            If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                btEnviarHacienda.Enabled = True
            End If

            If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                btnenviaremail.Enabled = True
            End If

            ' This runs only on the positive outcome. The zero and negative outcomes return
            ' earlier and leave the button enabled.
            btnEmitir.Enabled = False

        Else
            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion, MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' The save is marked as a new invoice. CDec throws if txttipocambio does not hold a
            ' number, so the rate must already be filled in, for example by
            ' traertarifasTipoCambio.
            vindFactNueva = "S"
            GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, CDec(txttipocambio.Text), txtobservacionNC.Text, vindFactNueva)
        End If

    End Sub


    ''' <summary>
    ''' Every check runs in order without stopping. When several fail, RspuestaValidacion holds the
    ''' message of the last one; for example, a missing currency plus an empty observation reports
    ''' the observation. Each combo needs a SelectedValue, because ToString is called on it
    ''' directly.
    ''' </summary>
    Private Sub ValidarCampos()
        validacion = True
        RspuestaValidacion = ""

        'validar moneda
        If Trim(txtmondeda.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        'validar medios de pago
        If Trim(txtmedioPago.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        'validar condiciones de venta <> contado
        If Trim(txtCondicionVenta.SelectedValue.ToString() = "02") Then
            If Trim(txtplazocredito.SelectedValue.ToString() = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        'validar contdiciones e venta > default
        If Trim(txtCondicionVenta.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        'validar productos seleccionados para venta
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If


        'validar motivo de la nota de credito
        If Trim(CBMotivosNC.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Credito"
        End If

        'validar observación de la nota de credito
        If Trim(txtobservacionNC.Text = "") Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de débito"
        End If

        'validad cuenta a rebajar
        If Trim(txtFormaPago.SelectedValue.ToString() = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If

    End Sub

    ''' <summary>
    ''' Sale conditions are bound with id_condicion_venta as the value. ValidarCampos compares that
    ''' value with "02" and "-".
    ''' </summary>
    Public Sub CargarCondicionVenta()
        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dcClientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDatosbusquedadatosb As New DataSet
            vDatosbusquedadatosb = dcClientews.SelectCondicionVentas()

            ' The rows are whatever the service returns; no placeholder row is added here, so the
            ' "-" entry must come from the service data.
            txtCondicionVenta.DataSource = vDatosbusquedadatosb.Tables(0)
            txtCondicionVenta.DisplayMember = "condicion_venta"
            txtCondicionVenta.ValueMember = "id_condicion_venta"


        Catch ex As TimeoutException
            Dim exs1 As TimeoutException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            Dim exs2 As FaultException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            Dim exs3 As CommunicationException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        End Try


    End Sub
    ''' <summary>
    ''' Note motives are bound with id_codigo_referencia as the value. btnEmitir_Click sends that
    ''' value to the service as the motive.
    ''' </summary>
    Public Sub CargarMotivosNC()
        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dcClientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDatosbusquedadatosb As New DataSet
            vDatosbusquedadatosb = dcClientews.SelectMotivosNC()

            CBMotivosNC.DataSource = vDatosbusquedadatosb.Tables(0)
            CBMotivosNC.DisplayMember = "codigo_referencia"
            CBMotivosNC.ValueMember = "id_codigo_referencia"


        Catch ex As TimeoutException
            Dim exs1 As TimeoutException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            Dim exs2 As FaultException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            Dim exs3 As CommunicationException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        End Try


    End Sub

    'cargar tabla de otros pagos
    Public Sub CargarMediosPagos()
        ' When the cached dataset in VariablesLocales already has a table, it is reused and the
        ' service is not called.
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then
            Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dcClienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vMediosPagos As New DataSet

                vMediosPagos = dcClienteWs.SelectMediosPagos()
                ' The cache is assigned only after the service call returns. A failed fetch
                ' therefore leaves it empty, and the next call tries again.
                VariablesLocales.MediosPagos = vMediosPagos
                txtmedioPago.DataSource = vMediosPagos.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"

            Catch ex As TimeoutException
                Dim exs1 As TimeoutException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            Catch ex As FaultException
                Dim exs2 As FaultException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            Catch ex As CommunicationException
                Dim exs3 As CommunicationException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            End Try
        Else
            ' This is the cached branch: the same table and column names as a fresh load, with no
            ' network call.
            txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"
        End If

    End Sub

    Public Sub CargarMonedas()
        ' Uses the same caching as CargarMediosPagos, keyed on whether VariablesLocales.Monedas
        ' holds any table.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim dcClienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim vMonedas As New DataSet
                vMonedas = dcClienteWs.SelectMonedas()
                ' The cache is filled only on success, so a failed fetch is retried on the next
                ' call.
                VariablesLocales.Monedas = vMonedas
                txtmondeda.DataSource = vMonedas.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"

            Catch ex As TimeoutException
                Dim exs1 As TimeoutException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            Catch ex As FaultException
                Dim exs2 As FaultException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            Catch ex As CommunicationException
                Dim exs3 As CommunicationException = ex
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
                Me.Hide()
                clientews.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If

    End Sub

    Private Sub CargarPlazocredito()
        ' This cache is keyed on row count rather than table count. There is no Try here, so a
        ' service error propagates to the caller.
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            ' A DataTable is assigned directly, not a DataSet, so the binding below uses the table
            ' itself.
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = VariablesLocales.PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub

    ''' <summary>
    ''' Asks the service to delete an unfinished note. The note is identified by the invoice in
    ''' txtDocu and the note number in txt_n_nc, plus branch, terminal, location, user and time
    ''' zone.
    ''' </summary>
    Public Sub EliminarNCSinTerminar()
        Dim dcClienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' An empty txt_n_nc means btnEmitir_Click has stored no positive id, so there is no
            ' note number to send.
            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente", MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                clientews.EliminarNCCLIENTESTemporal(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            Dim exs1 As TimeoutException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            dcClienteWs.Abort()
        Catch ex As FaultException
            Dim exs2 As FaultException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            dcClienteWs.Abort()
        Catch ex As CommunicationException
            Dim exs3 As CommunicationException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            dcClienteWs.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Fills txttipocambio with the rate for the selected currency. Nothing happens when the
    ''' currency combo has no items.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim clientews As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim dcClienteWs As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vDatostiposm As New DataSet

            If txtmondeda.Items.Count <> 0 Then
                ' The selected id_moneda value is converted to String so it can be sent to the
                ' service together with the client id.
                Dim vidMoneda As String = txtmondeda.SelectedValue
                vDatostiposm = dcClienteWs.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, vidMoneda.ToString)
                ' Only the tarifa column of the first row is read. An empty result table raises an
                ' IndexOutOfRangeException, which none of the handlers below catch, so it
                ' propagates to the caller.
                txttipocambio.Text = vDatostiposm.Tables(0).Rows(0).Item("tarifa").ToString
            End If
        Catch ex As TimeoutException
            Dim exs1 As TimeoutException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As FaultException
            Dim exs2 As FaultException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        Catch ex As CommunicationException
            Dim exs3 As CommunicationException = ex
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem", MsgBoxStyle.OkOnly)
            Me.Hide()
            clientews.Abort()
        End Try

    End Sub

End Class
