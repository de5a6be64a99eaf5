' Lets the user build a supplier credit note against an existing purchase invoice. CargarEditar
' stores the invoice keys in form fields, fills the combos and loads the invoice header, its
' products and its payment history from the shared web service client. No note exists until the
' user commits a reason other than "01" and confirms. That path calls CargarEncabezadoNC, which
' stores the new note number in txt_n_nc and sets vISNCNueva. From then on, each added or removed
' line goes to the service, and the note's grid and totals are reloaded. Every service call
' handles timeouts, faults and communication errors the same way: it shows a message, hides the
' form and aborts the client.
Imports System.Drawing.Printing
Imports System.Media
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports FontAwesome.Sharp
Imports Microsoft.WindowsAzure.Storage.Blob

Partial Public Class frmNCProveedor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Entry point for the form. Its order matters: the keys must be stored before
    ''' traerDatosVerFactura reads them, and the combos must be filled before that method assigns
    ''' their SelectedValue.
    ''' </summary>
    Public Sub CargarEditar(facturaPV As Integer, pClave As String, Sucursal As String, Terminal As String, localizacion As String)
        vConsultaFacturaPV = facturaPV

        vConsultaSucursal = Sucursal
        vConsultaTerminal = Terminal
        vClaveReferencia = pClave
        vConsultaLocalizacion = localizacion

        ' These boxes get the passed values first; traerDatosVerFactura then overwrites them with
        ' the values the service returns for the invoice.
        txtsucursal.Text = vConsultaSucursal
        txtterminal.Text = vConsultaTerminal
        txtubicacion.Text = vConsultaLocalizacion

        ' The combos are filled here, before the invoice is read, so the SelectedValue assignments
        ' in traerDatosVerFactura can find matching items.
        Utils.CargarComboCondicionVenta(txtCondicionVenta)
        Utils.CargarComboMediosPagos(txtmedioPago)
        Utils.CargarMonedas(txtmondeda)
        Utils.CargarComboPlazoCredito(txtplazocredito)
        Utils.CargarCuentasFormasPago(txtFormaPago)



        ' Runs first among these calls because it fills txtDocu, and CargarHistoricoPagos parses
        ' that box as an integer.
        traerDatosVerFactura()
        CargarMotivosNC()
        CargarProductos(VariablesLocales.id_cliente_ws, vConsultaLocalizacion, vConsultaFacturaPV)

        ' A reference key of "0" means there is none, so the label stays hidden.
        If Not vClaveReferencia = "0" Then
            lblclavereferencia.Visible = True
            lblclavereferencia.Text = "Clave Ref Factura:" & vClaveReferencia
        End If

        ' Starting state: Emitir is enabled, while printing, email and the tax-authority button
        ' stay off. The customer and line groups stay locked until CargarEncabezadoNC opens a
        ' note.
        txtplazocredito.Enabled = False
        btnEmitir.Enabled = True
        btnImprimir.Enabled = False
        btnenviaremail.Enabled = False
        btEnviarHacienda.Visible = False
        gruDatoscliente.Enabled = False
        grbdatoslinea.Enabled = False
        ' Setting the reason in code does not raise SelectionChangeCommitted, which fires only on
        ' a user change, so this default does not start a note.
        CBMotivosNC.SelectedValue = "01"
        txtFormaPago.SelectedIndex = 1

        HistoricoPagosFactura()
    End Sub


    ''' <summary>
    ''' Reads one dataset for the invoice. Row 0 of table 0 holds the header, terms, amounts and
    ''' dates; row 0 of table 2 holds the paid balance and the credit-note totals and count. Both
    ''' rows must exist for these reads to succeed.
    ''' </summary>
    Private Sub traerDatosVerFactura()

        Dim WScliente = FentabexToolsServiceClientInstance.Instancia


        Try
            Dim MyWSConsTS = FentabexToolsServiceClientInstance.Instancia

            Dim MyDS As New DataSet

            Dim monomedaCliente As String
            monomedaCliente = txtmondeda.SelectedValue
            MyDS = MyWSConsTS.SelecttraerDatosVerFacturacompra(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)

            txtterminal.Text = MyDS.Tables(0).Rows(0).Item("N° Terminal").ToString
            txtubicacion.Text = MyDS.Tables(0).Rows(0).Item("Localización").ToString
            txtsucursal.Text = MyDS.Tables(0).Rows(0).Item("Sucursal").ToString
            txtDocu.Text = MyDS.Tables(0).Rows(0).Item("N° Factura").ToString
            txtnombreCliente.Text = MyDS.Tables(0).Rows(0).Item("Clientes").ToString


            ' These assignments only take effect if the combos filled in CargarEditar contain
            ' matching values.
            txtCondicionVenta.SelectedValue = MyDS.Tables(0).Rows(0).Item("id_condicion_venta").ToString
            txtplazocredito.SelectedValue = MyDS.Tables(0).Rows(0).Item("plazo_credito").ToString
            txtmedioPago.SelectedValue = MyDS.Tables(0).Rows(0).Item("id_medio_pago").ToString
            txtmondeda.SelectedValue = MyDS.Tables(0).Rows(0).Item("Monedas").ToString


            ' The supplier's identification number and type are kept in form fields for use
            ' outside this method.
            vcedulaCliente = MyDS.Tables(0).Rows(0).Item("N° Identificación").ToString
            vcedulaTipo = MyDS.Tables(0).Rows(0).Item("id_tipo_identificacion").ToString

            txtobservaciones.Text = MyDS.Tables(0).Rows(0).Item("Observaciones").ToString
            txttipocambio.Text = MyDS.Tables(0).Rows(0).Item("Tipo de Cambio").ToString

            ' Amounts are shown with two decimals and group separators; for example, 1234.5
            ' displays as "1,234.50" under a culture that uses commas for grouping.
            lblmontoFac.Text = CDec(MyDS.Tables(0).Rows(0).Item("Total de Comprobante")).ToString("N2")
            lblmontoPE.Text = CDec(MyDS.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2")

            lblbalance.Text = CDec(MyDS.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lblultimomoviento.Text = CDec(MyDS.Tables(2).Rows(0).Item("balancePagado")).ToString("N2")
            lbltotaldeNC.Text = CDec(MyDS.Tables(2).Rows(0).Item("conNC")).ToString("N2")
            ' The note count also uses N2, so a count of 3 displays as "3.00".
            lblcantNC.Text = CDec(MyDS.Tables(2).Rows(0).Item("cantNCs")).ToString("N2")


            lblmontoPa.Text = CDec(MyDS.Tables(0).Rows(0).Item("Total abonado")).ToString("N2")
            lblfechacreacion.Text = MyDS.Tables(0).Rows(0).Item("Fechas Creación").ToString
            lblfechaPago.Text = MyDS.Tables(0).Rows(0).Item("Fecha Pago").ToString
            ' Porque si llega facturas con fechas futuras que no se debe considerar en Deuda.
            If CInt(MyDS.Tables(0).Rows(0).Item("Dias de Atraso.").ToString) >= 0 Then
                ' For example, 5 days displays as "5", while a value of -3 falls to the else
                ' branch and shows "Sin Atraso".
                lbldias.Text = MyDS.Tables(0).Rows(0).Item("Dias de Atraso.").ToString
            Else
                lbldias.Text = "Sin Atraso"
            End If

            ' The formatted text is converted back to a number for the comparison, so a pending
            ' total of "0.00" equals 0. That disables Emitir and replaces any delay text, because
            ' a fully paid invoice leaves nothing to credit.
            If CDec(MyDS.Tables(0).Rows(0).Item("Total Pendiente de Pago")).ToString("N2") = 0 Then
                btnEmitir.Enabled = False
                lbldias.Text = "Sin Atraso"
            Else
                btnEmitir.Enabled = True
            End If


            ' The totals, payment history and current exchange rate are refreshed only after the
            ' header boxes are set, because the history lookup reads txtDocu.
            traertarifastotales(vConsultaLocalizacion)

            CargarHistoricoPagos()
            traertarifasTipoCambioActual()

            ' The exchange-rate group is shown only when the invoice currency is not CRC, and its
            ' label shows that currency code.
            If Not MyDS.Tables(0).Rows(0).Item("Monedas").ToString = "CRC" Then
                GBTipoCambio.Visible = True
                lblnewmone.Text = MyDS.Tables(0).Rows(0).Item("Monedas").ToString
            Else
                GBTipoCambio.Visible = False

            End If

        Catch timeProblem As System.TimeoutException
            ' The same pattern repeats across these handlers: report the kind of failure, hide the
            ' form and abort the client obtained before the Try.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WScliente.Abort()
        Catch stackTrace As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WScliente.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WScliente.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Loads the payment history for the invoice number in txtDocu into the history grid. txtDocu
    ''' must already hold a numeric number, which traerDatosVerFactura supplies.
    ''' </summary>
    Public Sub CargarHistoricoPagos()
        Dim MyWSConsCS = FentabexToolsServiceClientInstance.Instancia


        Try
            Dim MyWSConsTS = FentabexToolsServiceClientInstance.Instancia


            Dim MyDS As New DataSet
            MyDS = MyWSConsTS.SelectHistoricosPagosProveedores(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text))
            DGVHistorypagos.DataSource = MyDS.Tables(0)

            ' Centers headers and cells, and alternates the row colors taken from the shared
            ' settings.
            DGVHistorypagos.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVHistorypagos.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGVHistorypagos.RowsDefaultCellStyle.BackColor = VariablesLocales.colorDGPRI
            DGVHistorypagos.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch stackTrace As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click


    End Sub

    Private Sub frmNCProveedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Registers the shared button logger as an application message filter each time the form
        ' loads.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)


    End Sub

    ''' <summary>
    ''' Starts a blank credit note when the user picks a reason. It first requires both the branch
    ''' and the terminal to match the current user's; because of the Or, a mismatch in either one
    ''' blocks it.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted

        If Not txtsucursal.Text = VariablesLocales.UsuarioSucursal Or Not txtterminal.Text = VariablesLocales.UsuarioTerminal Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de credito y enviarla a Hacienda")
            Exit Sub
        End If

        Dim MyWSConsTS = FentabexToolsServiceClientInstance.Instancia


        ' Once a note is open, vISNCNueva is True and changing the reason does nothing here.
        ' Reason "01" never creates a note through this handler.
        If vISNCNueva = False Then
            If CBMotivosNC.SelectedValue <> "01" Then
                Dim pregunta As MsgBoxResult
                pregunta = MsgBox("Desea Crear una Nota de Credito (NC) en blanco?", MsgBoxStyle.YesNo)


                If (pregunta = MsgBoxResult.Yes) Then
                    Dim varCierreCaja = ""
                    ' A result of "CIERRE DIARIO" or "CERRADA", or none after a failed call,
                    ' stops the note. Any other value lets it go on.
                    varCierreCaja = validarCajaUsuario() 'Verifica si debe hacer cierre de caja
                    If varCierreCaja Is Nothing Then Exit Sub

                    ' Under a daily close, the user is offered the close form; this form is
                    ' disposed whether or not they accept.
                    If varCierreCaja = "CIERRE DIARIO" Then
                        Dim pregunta2 As MsgBoxResult
                        pregunta2 = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
                        If (pregunta2 = MsgBoxResult.Yes) Then
                            Dim myForm = New frmCierreCajaUsuario()
                            myForm.ShowDialog()
                            myForm.Dispose()
                        End If
                        Me.Dispose()
                        Exit Sub
                    ElseIf varCierreCaja = "CERRADA" Then
                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim FRM As New frmAperturaCaja
                        FRM.ShowDialog()
                        FRM.Dispose()
                        Me.Dispose()
                    Else
                        ' An empty reply means the company data is complete and the note header
                        ' can be created. Otherwise the listed inconsistencies are shown and the
                        ' form is disposed.
                        Dim respuesta = MyWSConsTS.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)
                        If respuesta = String.Empty Then
                            CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                               respuesta & Environment.NewLine & Environment.NewLine &
                               "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                               "Estos cambios solo los puede realizar el administrador del sistema.")
                            Me.Dispose()
                        End If
                        txtcodpro.Focus()
                    End If

                    txtcodpro.Focus()
                    Exit Sub

                End If

            Else
                ' Choosing "01" with no note open keeps the line-entry group disabled.
                grbdatoslinea.Enabled = False

            End If
        End If


    End Sub

    ''' <summary>
    ''' Asks the service to create the note header for the invoice and acts on the returned number.
    ''' A value above 0 is the new note number. A negative value shows an error and closes the form.
    ''' Because a zero with no open note is caught by the first test, the later "Procesado
    ''' Exitosamente" branch runs only when vISNCNueva is already True.
    ''' </summary>
    Public Sub CargarEncabezadoNC()
        Dim MyWSConsCS = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim MyNC As Integer
            ' Only the invoice number, the user's branch, terminal and location, the payment form,
            ' the reason, the observation, the new-invoice flag, the time zone and the user carry
            ' data; the rest are zeros or empty strings.
            MyNC = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParcialesProveedores(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), 0, "0", "", "", VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, "", txtFormaPago.SelectedValue, CBMotivosNC.SelectedValue, "", 0, "", "", 0, txtobservacionNC.Text, vindFactNueva, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            If MyNC = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            Else
                If MyNC < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                    Me.Close()
                ElseIf MyNC = 0 Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    ' The note number goes into txt_n_nc, which every later line operation parses.
                    ' The branch, terminal and location boxes switch to the current user's.
                    ' Setting vISNCNueva stops reason changes from creating another note and lets
                    ' grid clicks load lines.
                    grbdatoslinea.Enabled = True
                    txt_n_nc.Text = MyNC.ToString
                    txtsucursal.Text = VariablesLocales.UsuarioSucursal
                    txtterminal.Text = VariablesLocales.UsuarioTerminal
                    txtubicacion.Text = VariablesLocales.UsuarioUbicacion
                    txtplazocredito.Enabled = False
                    btnImprimir.Enabled = False
                    btnenviaremail.Enabled = False
                    btEnviarHacienda.Enabled = False

                    CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                    traertarifastotalesNC()
                    vISNCNueva = True
                    btnEmitir.Text = "GUARDAR | EMITIR"
                    txtcodpro.Focus()
                End If
            End If


        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch stackTrace As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the shared flag and message that the add and remove handlers read. A blank discount
    ''' becomes "0" and a blank quantity becomes 1, while the product code and invoice number are
    ''' required. If both are missing, the invoice message is the one kept, because it is assigned
    ''' last.
    ''' </summary>
    Private Sub ValidarCamposProducto()
        validacionPro = True

        RspuestaValidacionPro = ""


        If Trim(txtdesccompra.Text) = "" Then
            txtdesccompra.Text = "0"
        End If

        If Trim(txtcodpro.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If

        If Trim(txtCantidad.Text) = "" Then
            txtCantidad.Text = 1
        End If
        If Trim(txtDocu.Text) = "" Then
            validacionPro = False
            RspuestaValidacionPro = "Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente Acción: Cerrar y Abrir Nuevamente"
        End If


    End Sub

    ''' <summary>
    ''' Adds one product line to the open note, then refreshes the totals and the note grid on
    ''' success.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click


        Dim MyWSConsCS = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim MyWSConsTS = FentabexToolsServiceClientInstance.Instancia

            ValidarCamposProducto()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
            Else
                Dim IsExo As String
                Dim MyNC As String

                ' False converts to 0, which is CheckState.Unchecked, so only an unchecked box
                ' sends "0". Both Checked and Indeterminate send "1".
                If cbk_exonerarimp.CheckState = False Then
                    IsExo = "0"
                Else
                    IsExo = "1"
                End If

                ' A blank price is sent as 0.
                If Trim(txtprecio.Text) = "" Then
                    txtprecio.Text = "0"
                End If


                ' This needs an open credit note, because txt_n_nc holds its number only after
                ' CargarEncabezadoNC succeeds. Non-numeric quantity, discount or price text is
                ' reported by the last handler.
                MyNC = MyWSConsTS.ProcesoDetalleNCProveedores(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), IsExo, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion,
                                                               VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)


                ' The service replies "EXITO" on success. The inputs are then cleared, the
                ' add/remove buttons and fields return to entry mode, and the grid is reloaded.
                ' Any other reply is shown to the user as a message.
                If MyNC.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotalesNC()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & MyNC.ToString)
                End If
            End If


        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch stackTrace As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch castProblem As InvalidCastException
            MsgBox("Cantidad, descuento y precio deben ser valores numéricos.")
        End Try

    End Sub


    ''' <summary>
    ''' Works only while a note is open. It loads the clicked row's code, quantity and price for
    ''' removal, locking code and quantity so they match that row. The cells are read by position,
    ''' so columns 1, 3 and 4 must stay code, quantity and price.
    ''' </summary>
    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick
        If vISNCNueva Then

            txtcodpro.Enabled = False
            txtCantidad.Enabled = False

            btn_quitarPro.Enabled = True
            btn_agregarPro.Enabled = False

            Dim IndiceFila As Integer
            IndiceFila = DGVFACTURA.CurrentCell.RowIndex 'Devuelve el índice de fila de la celda actual.

            Dim myrow As DataGridViewRow = DGVFACTURA.Rows(IndiceFila)
            txtcodpro.Text = myrow.Cells(1).Value
            txtCantidad.Text = myrow.Cells(3).Value
            txtprecio.Text = myrow.Cells(4).Value

        End If
    End Sub


    ''' <summary>
    ''' Removes the selected line from the note, using the invoice number, the note number, the
    ''' product code and the quantity. The validation step also defaults a blank discount to 0 and a
    ''' blank quantity to 1 before the call.
    ''' </summary>
    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        Dim MyWSConsCS = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim MyWSConsTS = FentabexToolsServiceClientInstance.Instancia


            ValidarCamposProducto()
            If Not validacionPro Then
                MsgBox(RspuestaValidacionPro)
            Else
                Dim MyNC As String

                MyNC = MyWSConsTS.EliminarLineaNCProveedor(VariablesLocales.id_cliente_ws, CInt(txtDocu.Text), CInt(txt_n_nc.Text), txtcodpro.Text, VariablesLocales.UsuarioUbicacion, CDec(txtCantidad.Text),
                                                           VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                If MyNC.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    traertarifastotalesNC()
                    CargarProductosNC(VariablesLocales.id_cliente_ws, CInt(txt_n_nc.Text))

                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True

                    ' Unlike adding a line, a successful removal also shows a confirmation
                    ' message.
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    MsgBox("MENSAJE:" & MyNC.ToString)

                End If
            End If

        Catch timeProblem As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch stackTrace As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            MyWSConsCS.Abort()
        Catch commProblem As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            MyWSConsCS.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the discount, price and exemption fields. A user with role "03" needs another user's
    ''' authorization first. UsuarioRolAutorizador is preset to "03", so if the login dialog leaves
    ''' it unchanged the fields stay locked; any other value unlocks them. Users with other roles
    ''' unlock them directly.
    ''' </summary>
    Private Sub btn_cambioprecio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_cambioprecio.Click

        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If

        If VariablesLocales.UsuarioRol = "03" Then
            Dim FLogin = New LoginAutorizacion
            VariablesLocales.UsuarioRolAutorizador = "03"
            FLogin.ShowDialog()
            FLogin.Dispose()

            If VariablesLocales.UsuarioRolAutorizador = "03" Then
                MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                txtdesccompra.Enabled = False
                txtprecio.Enabled = False
                cbk_exonerarimp.Enabled = False
            Else
                txtdesccompra.Enabled = True
                txtprecio.Enabled = True
                cbk_exonerarimp.Enabled = True
            End If
        Else
            txtdesccompra.Enabled = True
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
        End If

        ' Focus returns to the quantity box in every outcome.
        txtCantidad.Focus()

    End Sub


End Class
