' Loads the restaurant sales-invoice edit form and fills it from a remote WCF service. The Load
' handler checks the user's cash register state and the company data. It then reads the exchange
' rate and the company configuration flags, and enables or disables controls to match.
' traertarifasTipoCambio writes the rate of the currency chosen in txtmondeda into txttipocambio,
' while traertarifasTipoCambioGlobal returns a rate and keeps it in TarifaTipoCambioMonedaGlobal
' so later calls skip the service. CargarProductos binds an invoice's product lines to DGVFACTURA,
' and each service call handles timeout, fault and communication errors the same way.
Imports System.ServiceModel
Imports System.Drawing.Printing
Imports System.Data.DataTableExtensions
Imports System.Linq


Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    'Configuraciones usadas para mostrar lista de pedidos.

    Private Sub traertarifasTipoCambio()
        ' The client is taken before the Try so the Catch blocks can abort it.
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia()
            Dim dtDatos As New DataSet

            ' With an empty currency list no request is made and txttipocambio keeps its current
            ' text.
            If txtmondeda.Items.Count <> 0 Then

                Dim codigoMoneda As String = txtmondeda.SelectedValue
                dtDatos = cliente.SelecttarifasTipoCambio(id_cliente_ws, codigoMoneda.ToString)
                ' Only the "tarifa" of row 0 in table 0 is used; any further rows are ignored.
                txttipocambio.Text = dtDatos.Tables(0).Rows(0).Item("tarifa").ToString

            End If

        Catch ex As TimeoutException
            ' On a service error the form is hidden and the client is aborted so the faulted
            ' channel is not reused; exceptions of other types are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
            Exit Sub
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
            Exit Sub
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
            Exit Sub
        End Try
    End Sub

    Private Function traertarifasTipoCambioGlobal(ByVal moneda As String) As String
        ' Once TarifaTipoCambioMonedaGlobal holds a value, that value is returned and the moneda
        ' argument is ignored, even when a different currency is asked for.
        If TarifaTipoCambioMonedaGlobal = "" Then
            Dim wcfClient = FentabexToolsServiceClientInstance.Instancia

            Try
                ' Defaults to "1". If txtmondeda has no items, this "1" is returned without being
                ' cached, so the next call tries the service again.
                Dim tarifaCambio As String = "1"

                Dim cliente = FentabexToolsServiceClientInstance.Instancia()
                Dim dtDatos As New DataSet

                If txtmondeda.Items.Count <> 0 Then

                    dtDatos = cliente.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString)
                    tarifaCambio = dtDatos.Tables(0).Rows(0).Item("tarifa").ToString

                    ' The rate is cached only after a successful read. For example, a tarifa of
                    ' "540.25" is stored here, and every later call returns "540.25" without
                    ' contacting the service.
                    TarifaTipoCambioMonedaGlobal = tarifaCambio
                End If

                Return tarifaCambio
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                wcfClient.Abort()
                ' Exit Function in a Catch returns Nothing for this String function, so callers
                ' such as the Load handler receive Nothing after a service error.
                Exit Function
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                wcfClient.Abort()
                Exit Function
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                wcfClient.Abort()
                Exit Function
            End Try
        Else
            Return TarifaTipoCambioMonedaGlobal
        End If
    End Function


    ''' <summary>
    ''' The rows returned for invoice txtnunfac at UsuarioUbicacion are bound directly to the grid,
    ''' so the grid's column names are those of the service's table.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, ByVal txtnunfac As Integer)
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente = FentabexToolsServiceClientInstance.Instancia()
            Dim dtDatos As DataSet

            dtDatos = New DataSet

            'EL metodo trae todos los datos de la factura, se muestran los datos de cada producto
            dtDatos = cliente.SelectProductosFacturaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)

            DGVFACTURA.DataSource = dtDatos.Tables(0)

            ' The three hidden columns are looked up by name, so they must be present in the table
            ' the service returns before their Visible property can be set.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If

            ' Styling is applied after the data is bound, on every call.
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG


        Catch ex As TimeoutException
            ' Unlike the other methods there is no Exit Sub here, but nothing follows End Try, so
            ' the effect is the same.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wcfClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wcfClient.Abort()
        End Try

    End Sub

    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The _ButtonLogger filter is added to the application's message loop each time the form
        ' loads.
        Application.AddMessageFilter(_ButtonLogger)

        'Para evitar que el formulario se salga de los limites de la pantalla.
        Utils.CentrarFormulario(Me)

        ' Invoice details are saved to the cache only when GetCached returns False.
        If GetCached() = False Then
            SaveDetallesFacturaCache()
        End If

        'Etiqueta con el nombre del usuario y ubicacion, negocio y canton
        Dim wcfClient = FentabexToolsServiceClientInstance.Instancia
        Dim rstCierreDiario As String = ""

        ActualizarTituloFormulario()

        ' The result decides the flow. Nothing, "CIERRE DIARIO" and "CERRADA" each dispose the
        ' form before anything else loads; any other value continues.
        rstCierreDiario = validarCajaUsuario()
        If rstCierreDiario Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        If rstCierreDiario = "CIERRE DIARIO" Then

            ' The closing form opens modally only on Yes, but this form is disposed whatever the
            ' answer.
            If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim ventana2 As New frmCierreCajaUsuario
                ventana2.ShowDialog()

            End If
            Me.Dispose()
            Exit Sub

        End If

        If rstCierreDiario = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim ventana2 As New frmAperturaCaja
            ' The register-opening form is shown modally, then this form is disposed, so the
            ' invoice has to be opened again afterwards.
            ventana2.ShowDialog()
            Me.Dispose()
            Exit Sub

        Else

            'Si la factura la pueden realizar sin hacienda, para puntos de venta de plazas y mercados
            Dim rvalidarDEDatosEmpresarial As String
            rvalidarDEDatosEmpresarial = wcfClient.ValidarDatosEmpresa(id_cliente_ws)

            ' An empty validation message means the company data passed. A user in the
            ' "SimplificadoSinHacienda" regime also passes, whatever the message says. In this
            ' branch printing stays enabled while email and Hacienda sending stay disabled.
            If rvalidarDEDatosEmpresarial = String.Empty Or UsuarioRegimen = "SimplificadoSinHacienda" Then

                txtplazocredito.Enabled = False
                btnImprimir.Enabled = True
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False


                ' Uses the cached rate if there is one, otherwise fetches the rate for
                ' MonedaGlobal; after a service error this receives Nothing.
                TipoCambioGlobla = traertarifasTipoCambioGlobal(MonedaGlobal)

                btn_quitarPro.Enabled = False

                txtcodpro.Select()

                cargarProductosConfigurados(id_cliente_ws, UsuarioUbicacion)

                Dim lista_config As DataTable

                lista_config = New DataTable
                lista_config = wcfClient.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

                ' Rows with a null atributo and unknown attributes are skipped, and a repeated
                ' attribute keeps the value of its last row. Convert.ToBoolean accepts only "True"
                ' or "False" strings here, so a valor such as "1" throws FormatException.
                For Each config As DataRow In lista_config.Rows
                    If Not (IsDBNull(config("atributo"))) Then
                        Select Case config("atributo")
                            Case "PedidosPermitirPedidosSinFacturaGuardada"
                                vConfigMostrarPedidosFacturaSinConfirmar = Convert.ToBoolean(config("valor"))
                            Case "PedidosPermitirGuardarSinMesa"
                                vConfigMostrarPedidosSinMesaEnlazada = Convert.ToBoolean(config("valor"))
                            Case "PedidosPermitirCambioEstado"
                                vConfigPermitirCambioEstado = Convert.ToBoolean(config("valor"))
                        End Select
                    End If

                Next

                ' All fifteen quick-product buttons are disabled when detail loading is not
                ' allowed.
                If PermitirCargarDetalles = False Then
                    btn_pro1.Enabled = False
                    btn_pro2.Enabled = False
                    btn_pro3.Enabled = False
                    btn_pro4.Enabled = False
                    btn_pro5.Enabled = False
                    btn_pro6.Enabled = False
                    btn_pro7.Enabled = False
                    btn_pro8.Enabled = False
                    btn_pro9.Enabled = False
                    btn_pro10.Enabled = False
                    btn_pro11.Enabled = False
                    btn_pro12.Enabled = False
                    btn_pro13.Enabled = False
                    btn_pro14.Enabled = False
                    btn_pro15.Enabled = False

                End If


            Else
                ' Shows every inconsistency the service reported, then disposes the form without
                ' loading anything else.
                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & rvalidarDEDatosEmpresarial & Environment.NewLine & Environment.NewLine & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine & "Estos cambios solo los puede realizar el administrador del sistema.")
                Dispose()
                Exit Sub
            End If

            txtcodpro.Select()

        End If

        ' Focus returns to the product code box on every path that reaches the end of the handler.
        txtcodpro.Select()
    End Sub
End Class
