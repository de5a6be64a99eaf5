' Emits a sale invoice from the invoice view form. It checks the user's cash register state with a
' remote service, validates the header fields and hands the amounts to a payment dialog.
' btnEmitir_Click drives the flow: validarCajaUsuario first, then ValidarCampos, which reports
' through the shared fields validacion and RspuestaValidacion, then the payment form, whose
' results are copied back into form-level fields. The other two routines fill display data from
' the same service: invoice totals go into labels, and payment methods go into a combo box whose
' source is cached in MediosPagos after the first fetch. Each service call catches the same three
' communication exceptions, shows a message, hides the form and aborts the shared client.
Imports System.CodeDom
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.ServiceModel
Partial Public Class frmFacturaVentaVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the service for the register state of the current user and returns the respuestacaja
    ''' column of the first row of the first table. When one of the three caught exceptions occurs,
    ''' the variable is never assigned, so Nothing is returned; other exceptions reach the caller.
    ''' </summary>
    Private Function validarCajaUsuario() As String
        'Validar CAJA de usuario actual que este ABIERTA 
        Dim respuestacaja As String
        ' Both variables come from the same Instancia property; this one is declared outside Try
        ' so the Catch blocks can abort it.
        Dim wsFentabex As WSwolkPV.FentabexToolsServiceClient
        wsFentabex = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As WSwolkPV.FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia

            Dim ds As DataSet = New DataSet
            ds = ws.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
            respuestacaja = ds.Tables(0).Rows(0).Item("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabex.Abort()

        End Try

        Return respuestacaja
    End Function

    Private Sub btnEmitir_Click(sender As Object, e As EventArgs) Handles btnEmitir.Click
        '1--validar la caja de usuario si permite hacer facturas
        Dim estadoCaja = ""
        estadoCaja = validarCajaUsuario()

        ' Without an answer from the service the state of the register is unknown, so the sale stops.
        If estadoCaja Is Nothing Then
            Exit Sub
        End If

        ' Of the answers, only "CIERRE DIARIO" and "CERRADA" stop the sale here. Any other
        ' answer goes on to field validation.
        If estadoCaja = "CIERRE DIARIO" Then
            Dim dialogoarqueo As MsgBoxResult
            dialogoarqueo = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
            If dialogoarqueo = MsgBoxResult.Yes Then
                Dim PantallaCierreCaja As New frmCierreCajaUsuario
                PantallaCierreCaja.ShowDialog()
            End If
            ' The form is disposed whether or not the closing was carried out, so the sale does
            ' not go on after the daily close prompt.
            Me.Dispose()
            Exit Sub

        ElseIf estadoCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim PantallaAbrirCaja As New frmAperturaCaja
            PantallaAbrirCaja.ShowDialog()
            Me.Dispose()
            Exit Sub

        End If

        ValidarCampos()
        If validacion = False Then
            MsgBox(RspuestaValidacion)
        Else
            'validaciones listas!
            'abrir siguente formulario para continuar con el proceso de pago 
            Using PantallaBuscarCliente As New frmFacturaFinalizarPago

            ' When nothing has been paid and nothing is pending, the pending amount starts as the
            ' full invoice amount; for example, an invoice of 5,000 with both labels at 0 sends
            ' 5,000 as pending.
            If CDbl(lblmontoPa.Text) = 0 And CDbl(lblmontoPE.Text) = 0 Then
                lblmontoPE.Text = lblmontoFac.Text
            End If
            PantallaBuscarCliente.CargarTotal(txtDocu.Text, vcedulaTipo, vcedulaCliente, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmondeda.SelectedValue, TipoCambioActual, lbltotaltotal.Text, lblmontoPE.Text, montoPendienteNuevo, PagoguardadoP, "C", False, 0, 0, "Manual", "", "", False, "FacturaVentaGrande")
            PantallaBuscarCliente.ShowDialog()
            ' The pending amount, saved payment and cash and change values are read back after the
            ' dialog closes but before Using disposes it, so a later click resumes from where this
            ' payment stopped.
            montoPendienteNuevo = PantallaBuscarCliente.GbloMontoPendiente
            PagoguardadoP = PantallaBuscarCliente.Pagoguardado

            vPagaConLocal = PantallaBuscarCliente.vPagaConLocal
            vVueltoLocal = PantallaBuscarCliente.vVueltoLocal

            If PantallaBuscarCliente.PagoCompletado = True Then

                ' Only after full payment are print and email enabled and Emit disabled, which
                ' keeps the same invoice from going through payment again.
                Totales.Enabled = True
                btnImprimir.Enabled = True
                btnenviaremail.Enabled = True
                btnEmitir.Enabled = False
                CargarHistoricoPagos()
                lblmontoPE.Text = 0
                LblNEWMonto.Text = 0

            End If
            End Using

            ' Runs after every pass through the payment dialog, paid or not, to refresh the
            ' displayed invoice.
            traerDatosVerFactura()

        End If

    End Sub

    ''' <summary>
    ''' Sets validacion and RspuestaValidacion for the caller. Every check runs and each failure
    ''' overwrites the message, so only the last failing check is shown: with no currency and no
    ''' products, the user sees "Seleccionar un producto para Venta".
    ''' </summary>
    Private Sub ValidarCampos()

        validacion = True
        RspuestaValidacion = ""
        'Solo se puede realizar o guardar la transacción cuando esta completa

        'validar que todos los campos cabecera esten completos
        If Trim(txtmondeda.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Moneda"
        End If

        'mieos de pago y codnicion de venta
        If Trim(txtmedioPago.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un medio de Pago"
        End If

        ' Condition "02" adds two credit rules: a term other than "0", and a registered customer
        ' with both name and id type filled.
        If Trim(txtCondicionVenta.SelectedValue.ToString = "02") Then
            'si es credito debe de tener un plazo seleccionado
            If Trim(txtplazocredito.SelectedValue.ToString = "0") Then
                validacion = False
                RspuestaValidacion = "Seleccionar un Plazo del crédito"
            End If
            'si es credito debe de tener un nombre de cliente seleccionado
            If Trim(txtnombreCliente.Text = "" Or vcedulaTipo = "") Then
                validacion = False
                RspuestaValidacion = "Cuando la factura es a crédito se DEBE de seleccionar un Cliente Registrado"
            End If
        End If

        If Trim(txtCondicionVenta.SelectedValue.ToString = "-") Then
            validacion = False
            RspuestaValidacion = "Seleccionar una Condición de Venta"
        End If

        'que tenga almenos un producto
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0") Then
            validacion = False
            RspuestaValidacion = "Seleccionar un producto para Venta"
        End If

    End Sub


    ''' <summary>
    ''' Reads the totals of the invoice in txtDocu for the given location and shows each of the five
    ''' amounts with two decimals and group separators. CargarTotalesOtrasMonedas runs only after
    ''' all five labels are set, and not at all if a caught exception occurs.
    ''' </summary>
    Private Sub traertarifastotales(ByVal Ubicacion As String)

        Dim wsFentabex As WSwolkPV.FentabexToolsServiceClient
        wsFentabex = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim ws As WSwolkPV.FentabexToolsServiceClient
            ws = FentabexToolsServiceClientInstance.Instancia

            Dim dtsTotales As DataSet = New DataSet

            dtsTotales = ws.Selectfacturatotales(id_cliente_ws, Ubicacion, txtDocu.Text)

            lblsubtotal1.Text = CDec(dtsTotales.Tables(0).Rows(0).Item("SUBTOTAL")).ToString("N2")
            lbldescuentos.Text = CDec(dtsTotales.Tables(0).Rows(0).Item("MONDESCUENTO")).ToString("N2")
            lblsubtotal2.Text = CDec(dtsTotales.Tables(0).Rows(0).Item("SUBTOTALDESC")).ToString("N2")
            lblimpuestos.Text = CDec(dtsTotales.Tables(0).Rows(0).Item("MONIMPUESTO")).ToString("N2")
            lbltotaltotal.Text = CDec(dtsTotales.Tables(0).Rows(0).Item("TOTALFINAL")).ToString("N2")

            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wsFentabex.Abort()

        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wsFentabex.Abort()


        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wsFentabex.Abort()

        End Try


    End Sub

    ''' <summary>
    ''' Binds the payment method list. The first call, while MediosPagos has no tables, fetches the
    ''' list from the service and keeps the DataSet; later calls rebind from that cached copy
    ''' without calling the service.
    ''' </summary>
    Public Sub CargarMediosPagos()

        If MediosPagos.Tables.Count = 0 Then

            Dim wsFentabex As WSwolkPV.FentabexToolsServiceClient
            wsFentabex = FentabexToolsServiceClientInstance.Instancia
            Try

                Dim ws As WSwolkPV.FentabexToolsServiceClient
                ws = FentabexToolsServiceClientInstance.Instancia

                Dim dts As DataSet = New DataSet
                dts = ws.SelectMediosPagos()

                MediosPagos = dts

                ' Shows medio_pago while SelectedValue yields id_medio_pago, which ValidarCampos
                ' compares to "-".
                txtmedioPago.DataSource = dts.Tables(0)
                txtmedioPago.DisplayMember = "medio_pago"
                txtmedioPago.ValueMember = "id_medio_pago"
                ' CONEXCION EXISTOSA 

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wsFentabex.Abort()

            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wsFentabex.Abort()


            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wsFentabex.Abort()

            End Try
        Else
            txtmedioPago.DataSource = MediosPagos.Tables(0)
            txtmedioPago.DisplayMember = "medio_pago"
            txtmedioPago.ValueMember = "id_medio_pago"

        End If

    End Sub


End Class
