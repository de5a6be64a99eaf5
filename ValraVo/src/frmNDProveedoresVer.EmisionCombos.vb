' Partial form code that fills the form's lookup combo boxes from the Fentabex web service and
' runs note emission when btnEmitir is clicked. The click handler checks the user's branch and
' terminal, then gets the cash-register state from validarCajaUsuario, then runs ValidarCampos
' over the combos loaded here, and only after all of that calls the service to process the note or
' save a new invoice. Every service call handles a timeout, a SOAP fault or a communication
' failure the same way: it shows a support message, hides the form and aborts the client. Payment
' methods, currencies and credit terms are cached in VariablesLocales after the first successful
' load, so later loads bind the cached tables without a service call. EliminarNCSinTerminar needs
' the note number that the click handler writes into txt_n_nc after processing.
Imports System.Net.Mail
Imports System.ServiceModel
Imports ValraVo.WSwolkPV

Partial Public Class frmNDProveedoresVer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the text in column respuestacaja of the first row of the first table the service
    ''' sends back for the current client, user and time zone. btnEmitir_Click compares this text
    ''' with "CIERRE DIARIO" and "CERRADA", and any other value lets emission go on. If one of the
    ''' three caught exceptions occurs, the variable is never assigned and the function returns
    ''' Nothing, which the caller treats as a signal to stop.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        Dim wsDB = FentabexToolsServiceClientInstance.Instancia
        Dim vResultadoConsulta As String

        Try

            Dim wsDBConsulta = FentabexToolsServiceClientInstance.Instancia
            Dim dsConCajaUsuario As New DataSet
            dsConCajaUsuario = wsDBConsulta.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            vResultadoConsulta = dsConCajaUsuario.Tables(0).Rows(0).Item("respuestacaja").ToString()

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down at once instead of closing it gracefully, which is the
            ' usual WCF step once a call has failed at the transport or fault level.
            wsDB.Abort()
        Catch ex As FaultException 'General SOAP faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDB.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDB.Abort()
        End Try
        Return vResultadoConsulta
    End Function

    ''' <summary>
    ''' Binds txtFormaPago to the current client's active payment-outflow accounts. A row whose
    ''' Codigo is "-" counts as no choice in ValidarCampos.
    ''' </summary>
    Sub CargarComboCuentasFormasPago()
        '/CARGAR MEDIO para SALIDA del DINERO/'
        Dim wsDB = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsstub = FentabexToolsServiceClientInstance.Instancia

            Dim DataCMdresult As New DataSet
            DataCMdresult = wsstub.SelectCuentasFormasdePagoActivas(VariablesLocales.id_cliente_ws)

            ' The column names given to DisplayMember and ValueMember must match the columns of
            ' the returned table for the binding to work.
            Me.txtFormaPago.DataSource = DataCMdresult.Tables(0)
            Me.txtFormaPago.DisplayMember = "Forma de pago"
            Me.txtFormaPago.ValueMember = "Codigo"


        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDB.Abort()
        Catch ex As FaultException 'General SOAP faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDB.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDB.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Has two paths. When vISNCNueva is not True, the note is processed against an existing
    ''' document through ProcesoNCClientes. When it is True, only the field checks run, and the
    ''' whole invoice is saved through GuardarFacturaCompleta with vindFactNueva set to "S".
    ''' </summary>
    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        If vISNCNueva <> True Then
            '''''''''''''VALIDACION de Cierre de Caja
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de débito y enviarla a Hacienda")
                Exit Sub
            End If

            Dim vCierreCajaAux As String = ""

            ' Emission continues only when the register state is neither "CIERRE DIARIO" nor
            ' "CERRADA". Nothing means the service call already failed and showed its own message.
            vCierreCajaAux = validarCajaUsuario()
            If vCierreCajaAux Is Nothing Then Exit Sub

            If vCierreCajaAux = "CIERRE DIARIO" Then
                If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim AperturaCaja As New frmCierreCajaUsuario
                    AperturaCaja.ShowDialog()
                End If
                ' The form is disposed whether or not the user chose to close the register now, so
                ' emission has to be started again from a new form.
                Me.Dispose()
                Exit Sub

            ElseIf vCierreCajaAux = "CERRADA" Then
                MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                Dim AperturaCaja As New frmAperturaCaja
                AperturaCaja.ShowDialog()
                ' The opening dialog is modal, and this form is disposed once it returns, so a
                ' newly opened register does not resume this emission.
                Me.Dispose()
                Exit Sub
            End If

            'solo si tiene apertura , puede hacer la NC
            ValidarCampos()
            ' ValidarCampos reports through the form fields validacion and RspuestaValidacion
            ' rather than a return value, so it must run right before they are read.
            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else

                Dim Respuesta As Integer
                Dim wsDB = FentabexToolsServiceClientInstance.Instancia

                ' CBMotivosNC sends its SelectedValue, which is the id_codigo_referencia, while
                ' txtFormaPago sends its Text, which is the displayed name and not the Codigo
                ' value.
                Respuesta = wsDB.ProcesoNCClientes(VariablesLocales.id_cliente_ws, txtDocu.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtFormaPago.Text, CBMotivosNC.SelectedValue, txtobservacionNC.Text, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                ' The returned integer carries both a status and a result. A negative number is an
                ' error and closes the form. Zero means the document already has a cancelling
                ' note. A positive number is the new note's id; for example, 57 is stored in
                ' vIdNotaCredito and shown in txt_n_nc.
                If Respuesta < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                    Exit Sub 'No se puede realizar la acción y vuelve al formulario
                ElseIf Respuesta = 0 Then
                    MsgBox("MENSAJE: Factura ya tiene NC de anulación")
                    Exit Sub
                End If

                vIdNotaCredito = Respuesta
                txt_n_nc.Text = vIdNotaCredito
                MsgBox("MENSAJE: Procesado Exitosamente")

                ' Reloads the payment history and the document data so the form shows the state
                ' after the note was created.
                CargarHistoricoPagos()
                traerDatosVerFactura()

                ' The regimen decides which buttons unlock. "SimplificadoSinHacienda" enables only
                ' email, "SimplificadoConHacienda" enables both Hacienda and email, and any other
                ' regimen enables only the Hacienda button.
                If VariablesLocales.UsuarioRegimen <> "SimplificadoSinHacienda" Then
                    btEnviarHacienda.Enabled = True
                End If

                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                    btnenviaremail.Enabled = True
                End If


            End If
        Else

            ValidarCampos()
            If validacion = False Then
                MsgBox(RspuestaValidacion)
            Else
                vindFactNueva = "S"
                GuardarFacturaCompleta(txtDocu.Text, vverClaveHacienda, vcedulaTipo, vcedulaCliente, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmedioPago.SelectedValue, txtmondeda.SelectedValue, txttipocambio.Text, txtobservacionNC.Text, vindFactNueva)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs the checks in a fixed order, and each failure overwrites RspuestaValidacion, so the
    ''' message shown is that of the last failing check. For example, with currency "-" and an empty
    ''' observation, validacion is False and the user sees only the observation message. Both fields
    ''' are reset at the start of every run.
    ''' </summary>
    Private Sub ValidarCampos()
        'VALIDACIONES DE COMPLETADO DE CAMPOS
        '''''''''''''''''''''''''''''''''''''
        validacion = True
        ' Each check below passes its Boolean comparison to Trim, which turns it into the text
        ' "True" or "False", and If converts that text back to a Boolean, so each test amounts to
        ' the comparison itself.
        RspuestaValidacion = ""
        '''''''''''    MONEDA   ''''''''''''''''''''
        If Trim((txtmondeda.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        '''''''''''    METODO de PAGO   '''''''''''''''''
        If Trim((txtmedioPago.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ''''''''''    PLAZO de CREDITO   '''''''''''
        If Trim((txtCondicionVenta.SelectedValue.ToString = "02")) Then
            ' Credit terms and a registered client are required only when the sale condition is
            ' "02". If both checks fail, the client message replaces the credit-term message.
            If Trim((txtplazocredito.SelectedValue.ToString = "0")) Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If
        '-----------------------------fin si credito (02)
        '''''''''''    CONDICIÓN de VENTA   ''''''''
        If Trim((txtCondicionVenta.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        ''''''''''''    Total vacio o cero    ''''''
        If Trim((lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00")) Then
            ' The total is compared as text, so only the exact strings "", "0" and "0.00" count as
            ' an empty sale.
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If
        ''''''''''    motivo, Nota Credito    ''''''
        If Trim((CBMotivosNC.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un motivo para la Nota Credito"
        End If
        ''''''''''    observacion ,Nota Credito    ''''''
        If Trim((txtobservacionNC.Text = "")) Then
            validacion = False
            RspuestaValidacion = "Debe indicar la razón de la creación de la nota de débito"
        End If
        ''''''''''    Forma de pago, Nota Credito    ''''''
        If Trim((txtFormaPago.SelectedValue.ToString = "-")) Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de salida de dinero para la Nota Credito (Devolución)"
        End If


    End Sub
    ''' <summary>
    ''' Binds txtCondicionVenta to sale conditions from the service. Its id_condicion_venta values
    ''' are the ones ValidarCampos compares with "02" and "-", and the value GuardarFacturaCompleta
    ''' receives.
    ''' </summary>
    Sub CargarCondicionVenta()

        Dim wsDB = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim wsstub = FentabexToolsServiceClientInstance.Instancia

            Dim DataCMdresult As New DataSet
            DataCMdresult = wsstub.SelectCondicionVentas()

            Me.txtCondicionVenta.DataSource = DataCMdresult.Tables(0)
            Me.txtCondicionVenta.DisplayMember = "condicion_venta"
            Me.txtCondicionVenta.ValueMember = "id_condicion_venta"


        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDB.Abort()
        Catch ex As FaultException 'General SOAP faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDB.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDB.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Binds CBMotivosNC to the reference reasons. The selected id_codigo_referencia is sent to
    ''' ProcesoNCClientes as the note's reason.
    ''' </summary>
    Sub CargarMotivosNC()

        Dim wsDB = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsstub = FentabexToolsServiceClientInstance.Instancia

            Dim DataCMdresult As New DataSet
            DataCMdresult = wsstub.SelectMotivosNC()

            Me.CBMotivosNC.DataSource = DataCMdresult.Tables(0)
            Me.CBMotivosNC.DisplayMember = "codigo_referencia"
            Me.CBMotivosNC.ValueMember = "id_codigo_referencia"


        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDB.Abort()
        Catch ex As FaultException 'General SOAP faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDB.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDB.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Calls the service for payment methods only while the shared MediosPagos DataSet has no
    ''' tables; after that, every call binds the cached first table. The cache is assigned only
    ''' after the service call returns, so a failed first load leaves it empty and the next call
    ''' tries again.
    ''' </summary>
    Sub CargarMediosPagos()

        '/CARGAR MEDIO DE PAGO/'

        'primera vez 
        If VariablesLocales.MediosPagos.Tables.Count = 0 Then

            Dim wsDB = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wsstub = FentabexToolsServiceClientInstance.Instancia

                Dim DataCMdresult As New DataSet
                DataCMdresult = wsstub.SelectMediosPagos()
                ' Stores the whole DataSet, so later calls take the Else branch and bind its first
                ' table without contacting the service.
                VariablesLocales.MediosPagos = DataCMdresult

                Me.txtmedioPago.DataSource = DataCMdresult.Tables(0)
                Me.txtmedioPago.DisplayMember = "medio_pago"
                Me.txtmedioPago.ValueMember = "id_medio_pago"


            Catch tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsDB.Abort()
            Catch ex As FaultException 'General SOAP faults.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsDB.Abort()
            Catch cex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsDB.Abort()
            End Try

        Else

            Me.txtmedioPago.DataSource = VariablesLocales.MediosPagos.Tables(0)
            Me.txtmedioPago.DisplayMember = "medio_pago"
            Me.txtmedioPago.ValueMember = "id_medio_pago"

        End If

    End Sub
    ''' <summary>
    ''' Applies the same caching rule as CargarMediosPagos to currencies in
    ''' VariablesLocales.Monedas. Its id_moneda is the value ValidarCampos compares with "-".
    ''' </summary>
    Sub CargarMonedas()

        'primera vez 
        If VariablesLocales.Monedas.Tables.Count = 0 Then

            Dim wsDB = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim wsstub = FentabexToolsServiceClientInstance.Instancia

                Dim DataCMdresult As New DataSet
                DataCMdresult = wsstub.SelectMonedas()
                VariablesLocales.Monedas = DataCMdresult

                Me.txtmondeda.DataSource = DataCMdresult.Tables(0)
                Me.txtmondeda.DisplayMember = "nombre_moneda"
                Me.txtmondeda.ValueMember = "id_moneda"


            Catch tex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsDB.Abort()
            Catch ex As FaultException 'General SOAP faults.
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsDB.Abort()
            Catch cex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsDB.Abort()
            End Try

        Else

            Me.txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            Me.txtmondeda.DisplayMember = "nombre_moneda"
            Me.txtmondeda.ValueMember = "id_moneda"

        End If

    End Sub

    ''' <summary>
    ''' Caches credit terms in VariablesLocales.PlazocreditoAux, a DataTable, and calls the service
    ''' only while that table has no rows. There is no Try block here, so a WCF exception propagates
    ''' to the caller of this method. If the service returns an empty table, every call queries it
    ''' again.
    ''' </summary>
    Private Sub CargarPlazocredito()
        'Cuando Solo se necesita cargar 1 vez la tabla en la Variable del programa
        'Se usa esta Validacion
        If VariablesLocales.PlazocreditoAux.Rows.Count = 0 Then
            VariablesLocales.PlazocreditoAux = FentabexToolsServiceClientInstance.Instancia.SelectPlazoCredito()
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
    ''' Asks the service to delete the temporary note identified by the document number, the note
    ''' number in txt_n_nc, and the branch, terminal and location of the current query. An empty
    ''' txt_n_nc stops the method before any call, because the number written by btnEmitir_Click is
    ''' needed to identify the note.
    ''' </summary>
    Sub EliminarNCSinTerminar()
        Dim wsDB = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsstub = FentabexToolsServiceClientInstance.Instancia
            If txt_n_nc.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema Factura NO asignada Correctamente")
                Exit Sub
            End If
            wsstub.EliminarNDPROVEEDORESTemporal(VariablesLocales.id_cliente_ws, txtDocu.Text, txt_n_nc.Text, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

        Catch tex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsDB.Abort()
        Catch ex As FaultException 'General SOAP faults.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsDB.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsDB.Abort()
        End Try

    End Sub

End Class
