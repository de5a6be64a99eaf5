' Loads and prepares the touch restaurant sales invoice form by calling a remote point-of-sale web
' service through the shared client returned by FentabexToolsServiceClientInstance.Instancia. The
' Load handler drives the flow: it checks the cash register state, validates company data, asks
' the service for a new invoice number, then fills the combos, the exchange rate and the
' per-company order settings. The invoice number that CargarEncabezadoFactura places in txtDocu is
' the state that EliminarFacturaSinTerminar later reads, so the header must be loaded first. Every
' try block here handles errors the same way: timeouts, faults and communication errors show a
' message, hide the form and abort the client. Credit terms and the global exchange rate are
' cached in VariablesLocales, so repeated loads skip the service.
Imports ValraVo.Utils

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the service to open a new invoice for the current branch, terminal, location, economic
    ''' activity, time zone and user, passing zero and empty strings for most other arguments; the
    ''' integer it returns decides what happens to the form.
    ''' </summary>
    Public Sub CargarEncabezadoFactura()

        Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia  'con esto se crea una instancia del servicio con los datos del sitio 

        Dim resultadoFactura As Integer

        Try
            resultadoFactura = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, 0, "0", "", "", VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, "", "", 0, "", "", 0, "", vindFactNueva, Nothing, VariablesLocales.CodigoActividadEconomicaLocal, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

            ' Negative results are errors, and the form is closed instead of being left open
            ' without an invoice number.
            If resultadoFactura < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología") 'para ver ventana de error
                Me.Close()
            Else
                If resultadoFactura = 0 Then
                    MsgBox("MENSAJE: Procesado Exitosamente")
                Else
                    ' Any positive result is taken as the invoice number, e.g. 1532 makes txtDocu
                    ' show "1532", and EliminarFacturaSinTerminar depends on that text being
                    ' non-empty.
                    txtDocu.Text = resultadoFactura.ToString
                End If
            End If

        Catch ex As TimeoutException
            ' Aborting the client takes it out of the Opened state, and the Load handler checks
            ' that state right after calling this method.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Service.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the credit term combo to the shared PlazocreditoAux table. The service is queried only
    ''' while that table has no rows, so the first call fetches it and later calls reuse the cached
    ''' table. PlazocreditoAux must already be a table and not Nothing, because its row count is
    ''' read first, and it must have "Codigo" and "Descripcion" columns.
    ''' </summary>
    Private Sub CargarPlazocredito()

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
    ''' Discards the temporary invoice whose number is in txtDocu, identified together with the
    ''' branch, terminal, location, user and time zone. An empty txtDocu means no header number was
    ''' assigned, so nothing is sent and a support message is shown instead.
    ''' </summary>
    Public Sub EliminarFacturaSinTerminar()
        Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia  'con esto se crea una instancia del servicio con los datos del sitio 

        Try
            Dim vwsClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia  'con esto se crea una instancia del servicio con los datos del sitio 
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema Factura NO asignada Correctamente")
            Else
                vwsClient.EliminarFacturaTemporalPV(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioSucursal.ToString, VariablesLocales.UsuarioTerminal.ToString, VariablesLocales.UsuarioUbicacion.ToString, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Service.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Shows in txttipocambio the exchange rate for the currency selected in txtmondeda; nothing
    ''' happens while the combo has no items.
    ''' </summary>
    Private Sub traertarifasTipoCambio()
        Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia  'con esto se crea una instancia del servicio con los datos del sitio 

        Try
            Dim vwsClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'con esto se crea una instancia del servicio con los datos del sitio 
            Dim dsDatos As New DataSet
            If txtmondeda.Items.Count <> 0 Then
                Dim CodMoneda As String = txtmondeda.SelectedValue
                dsDatos = vwsClient.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, CodMoneda.ToString)
                ' Only the first row is read, so the service result must hold a first table with
                ' at least one row and a "tarifa" column.
                txttipocambio.Text = dsDatos.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Service.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the exchange rate for the given currency as text, caching it in
    ''' TarifaTipoCambioMonedaGlobal. Only a call made while the cache is empty reaches the service;
    ''' later calls return the cached value whatever currency is passed.
    ''' </summary>
    Private Function traertarifasTipoCambioGlobal(moneda As String) As String

        If VariablesLocales.TarifaTipoCambioMonedaGlobal = "" Then
            Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia  'con esto se crea una instancia del servicio con los datos del sitio 

            Try
                ' A rate of "1" is returned when the currency combo is empty, and in that case the
                ' cache stays empty, so a later call tries the service again.
                Dim TarifaTConvert As String = "1"
                Dim vwsClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'con esto se crea una instancia del servicio con los datos del sitio 
                Dim dsDatos As New DataSet
                ' Only the combo's item count is checked here, while the currency queried comes
                ' from the moneda argument, so the Load handler fills txtmondeda before calling
                ' this.
                If txtmondeda.Items.Count <> 0 Then
                    dsDatos = vwsClient.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, moneda.ToString)
                    TarifaTConvert = dsDatos.Tables(0).Rows(0).Item("tarifa").ToString
                    VariablesLocales.TarifaTipoCambioMonedaGlobal = TarifaTConvert
                End If
                Return TarifaTConvert

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                Service.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                Service.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                Service.Abort()

            End Try
        Else
            Return VariablesLocales.TarifaTipoCambioMonedaGlobal
        End If
    End Function

    ''' <summary>
    ''' Binds the product grid to the first table the service returns for this invoice number and
    ''' the user's location, then applies centered alignment and alternating row colors.
    ''' </summary>
    Public Sub CargarProductos(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'con esto se crea una instancia del servicio con los datos del sitio 
        Try
            Dim vwsClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia 'con esto se crea una instancia del servicio con los datos del sitio 
            Dim dsDatos As New DataSet
            dsDatos = vwsClient.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = dsDatos.Tables(0)

            ' When CambioPrecioSinImpuesto is "1" the two discount columns and the entered price
            ' column are hidden. The returned table must have columns with exactly these names,
            ' because a missing name yields no column and setting Visible on it fails.
            If (VariablesLocales.CambioPrecioSinImpuesto = "1") Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = VariablesLocales.colorDGSEG

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Service.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Service.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Every early exit disposes the form. An invoice header is requested only once the register is
    ''' open and the company data passes validation, or the regime is SimplificadoSinHacienda.
    ''' </summary>
    Private Sub frmFacturaVentaRestau_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'inclusión filtro de mensajes e inicialización en Form load
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)
        CentrarFormulario(Me)

        Dim Service As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim EstadoCajaUsuario As String = ""

        AddHandler VariablesLocales.UsuarioVentaChanged, AddressOf ActualizarTituloFormulario
        AddHandler VariablesLocales.UsuarioVentaNombreChanged, AddressOf ActualizarTituloFormulario

        ' Sets the title once now, and the two handlers added above refresh it whenever the sale
        ' user or that user's name changes afterwards.
        ActualizarTituloFormulario()

        ' "CIERRE DIARIO" and "CERRADA" block the sale. Any other value is treated as an open
        ' register; no value, after a failed service call, disposes the form.
        EstadoCajaUsuario = validarCajaUsuario()
        If EstadoCajaUsuario Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        If EstadoCajaUsuario = "CIERRE DIARIO" Then

            'pOr definición de cierre de caja diario se muestra siempre el proceso de cierre
            If (MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                ' The closing dialog is modal, so with Yes this form waits for it to close; with
                ' either answer the form is then disposed.
                Dim proceso As New frmCierreCajaUsuario
                proceso.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub

        ElseIf EstadoCajaUsuario = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            ' The opening dialog is modal and this form is still disposed afterwards, so the
            ' invoice form has to be opened again once the register is open.
            Dim proceso As New frmAperturaCaja
            proceso.ShowDialog()
            Me.Dispose()
            Exit Sub

        Else

            ' An empty string means the company data is complete; otherwise it holds the list of
            ' problems shown to the user further below.
            Dim resultadoExploracion As String = Service.ValidarDatosEmpresa(VariablesLocales.id_cliente_ws)

            ' Users in the SimplificadoSinHacienda regime continue even when the validation
            ' returned problems.
            If resultadoExploracion = String.Empty Or VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then

                CargarEncabezadoFactura()
                ' A failed header call aborts the client, so any state other than Opened means no
                ' invoice number was obtained, and the form is discarded.
                If Service.State <> ServiceModel.CommunicationState.Opened Then
                    Me.Dispose()
                    Exit Sub
                End If
                GuardarRelacionVentaVendedor()

                txtsucursal.Text = VariablesLocales.UsuarioSucursal.ToString
                txtterminal.Text = VariablesLocales.UsuarioTerminal.ToString
                txtubicacion.Text = VariablesLocales.UsuarioUbicacion.ToString
                ' Credit term input and the print, send and tax-authority buttons start disabled
                ' for the new invoice.
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                BTN_Print_Pedido.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False


                CargarComboCondicionVenta(txtCondicionVenta)
                CargarComboMediosPagos(txtmedioPago)
                Utils.CargarMonedas(txtmondeda)
                CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
                ' For role "03" the economic activity combo is filled but cannot be changed.
                If VariablesLocales.UsuarioRol = "03" Then
                    CBActividadEconomica.Enabled = False
                End If

                CargarComboPlazoCredito(txtplazocredito)
                ' This must follow Utils.CargarMonedas, because traertarifasTipoCambioGlobal only
                ' queries the service when txtmondeda has items.
                TipoCambioGlobla = traertarifasTipoCambioGlobal(VariablesLocales.MonedaGlobal)

                btn_quitarPro.Enabled = False
                txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal
                ' Setting SelectedValue from code does not raise SelectionChangeCommitted in
                ' Windows Forms, so the handler is called directly to apply the default currency.
                txtmondeda_SelectionChangeCommitted(sender, e)
                txtcodpro.Focus()
                txtCondicionVenta.SelectedValue = "01"
                txtmedioPago.SelectedValue = "01"

                txtcodpro.Select()

                cargarProductosConfigurados(VariablesLocales.id_cliente_ws, VariablesLocales.UsuarioUbicacion.ToString)

                Dim ConfigSucursalTerminal As New DataTable

                ' Company settings come back as attribute and value rows. Rows with a null
                ' attribute are skipped, and only three attribute names are read.
                ConfigSucursalTerminal = Service.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

                For Each row As DataRow In ConfigSucursalTerminal.Rows
                    If Not IsDBNull(row("atributo")) Then
                        Select Case row("atributo")
                            Case "PedidosPermitirPedidosSinFacturaGuardada"
                                ' Convert.ToBoolean accepts only text such as "True" or "False"
                                ' here. An attribute absent from the table leaves its field at
                                ' whatever value it already had.
                                vConfigMostrarPedidosFacturaSinConfirmar = Convert.ToBoolean(row("valor"))
                            Case "PedidosPermitirGuardarSinMesa"
                                vConfigMostrarPedidosSinMesaEnlazada = Convert.ToBoolean(row("valor"))
                            Case "PedidosPermitirCambioEstado"
                                vConfigPermitirCambioEstado = Convert.ToBoolean(row("valor"))
                        End Select
                    End If
                Next

            Else
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
                        resultadoExploracion + Environment.NewLine +
                        Environment.NewLine +
                        "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                        "Estos cambios solo los puede realizar el administrador del sistema.")

                Me.Dispose()
                Exit Sub
            End If

            txtcodpro.Select()

        End If
        txtcodpro.Select()

    End Sub

    'Método para actualizar el título del formulario con el nombre del cajero / vendedor
    Private Function ActualizarTituloFormulario()

        ' Builds the title from the shared sale user code and name; this also runs as the handler
        ' for both change events added in Load.
        Me.Text = "Factura Venta con tactil - Usuario Venta: " & VariablesLocales.UsuarioVenta & " " & VariablesLocales.UsuarioVentaNombre

    End Function


End Class
