' A dialog edits the general details of an invoice: sale condition, credit term, payment method,
' currency, exchange rate and economic activity. The caller sets the public fields before showing
' it. Load fills each combo box from a shared cache, or from the web service when that cache is
' still empty, and then selects the incoming values. Procesar copies the selections back into the
' same fields and closes; Salir closes without copying, so the fields keep what the caller passed.
' Picking a currency fetches its exchange rate, and any sale condition other than "02" locks the
' credit term at "0".
Imports System.ServiceModel

Public Class frmDetallesGeneralesFactura

    ''' <summary>
    ''' These six fields are both input and output of the dialog; only
    ''' ProcesarToolStripMenuItem_Click writes user choices back into them.
    ''' </summary>
    Public id_condicion_venta As String
    Public plazo_credito As Integer
    Public id_medio_pago As String
    Public id_moneda As String
    Public tipo_cambio As Decimal
    Public ActividadEconomica As String

    ''' <summary>
    ''' Closes without writing the selections back, so the caller reads its own original values.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub frmDetallesGeneralesFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The lists are bound before the SelectedValue assignments below, because selecting a
        ' value on an unbound combo finds no matching item.
        CargarCondicionVenta()
        CargarMediosPagos()
        CargarMonedas()

        CargarComboTiposActividadesEconomicasClienteWs(CBActividadEconomica)
        ' Role "03" can see the economic activity but not change it.
        If UsuarioRol = "03" Then
            Me.CBActividadEconomica.Enabled = False
        End If

        CargarPlazocredito()
        txtCondicionVenta.SelectedValue = id_condicion_venta
        txtplazocredito.SelectedValue = plazo_credito
        txtmedioPago.SelectedValue = id_medio_pago
        txtmondeda.SelectedValue = id_moneda
        txttipocambio.Text = tipo_cambio


        ' The credit term can only be edited for condition "02". SelectionChangeCommitted does not
        ' fire for the programmatic selection above, so Load has to set the enabled state itself.
        If Not txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = False
        Else
            txtplazocredito.Enabled = True
        End If

        ' The economic activity is selected last, after its combo was filled and the role check
        ' ran.
        CBActividadEconomica.SelectedValue = ActividadEconomica
    End Sub
    ''' <summary>
    ''' Builds a fixed code/description table (0 = "No aplica", 1 to 12, then 18, 24 and 48 months)
    ''' the first time, keeps it in PlazocreditoAux, and on later calls binds the cached table
    ''' instead of rebuilding it. PlazocreditoAux must already be a DataTable instance for the Count
    ''' check to work.
    ''' </summary>
    Private Sub CargarPlazocredito()
        If PlazocreditoAux.Rows.Count = 0 Then
            Dim dt_Datos As New DataTable("Tabla")
            dt_Datos.Columns.Add("Codigo")
            dt_Datos.Columns.Add("Descripcion")

            Dim dr_NewRow As DataRow
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "0"
            dr_NewRow("Descripcion") = "No aplica"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "1"
            dr_NewRow("Descripcion") = "1 mes"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "2"
            dr_NewRow("Descripcion") = "2 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "3"
            dr_NewRow("Descripcion") = "3 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "4"
            dr_NewRow("Descripcion") = "4 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "5"
            dr_NewRow("Descripcion") = "5 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "6"
            dr_NewRow("Descripcion") = "6 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "7"
            dr_NewRow("Descripcion") = "7 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "8"
            dr_NewRow("Descripcion") = "8 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "9"
            dr_NewRow("Descripcion") = "9 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "10"
            dr_NewRow("Descripcion") = "10 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "11"
            dr_NewRow("Descripcion") = "11 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "12"
            dr_NewRow("Descripcion") = "12 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "18"
            dr_NewRow("Descripcion") = "18 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "24"
            dr_NewRow("Descripcion") = "24 meses"
            dt_Datos.Rows.Add(dr_NewRow)
            dr_NewRow = dt_Datos.NewRow
            dr_NewRow("Codigo") = "48"
            dr_NewRow("Descripcion") = "48 meses"
            dt_Datos.Rows.Add(dr_NewRow)

            ' Caching the table lets later openings of the dialog, and later calls from the
            ' sale-condition handler, reuse the same rows.
            PlazocreditoAux = dt_Datos

            txtplazocredito.DataSource = dt_Datos
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        Else
            txtplazocredito.DataSource = PlazocreditoAux
            txtplazocredito.ValueMember = "Codigo"
            txtplazocredito.DisplayMember = "Descripcion"
        End If
    End Sub
    ''' <summary>
    ''' Writes the current selections back for the caller. The credit code is a string such as "18"
    ''' and becomes the Integer 18 through implicit conversion.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        id_condicion_venta = txtCondicionVenta.SelectedValue
        plazo_credito = txtplazocredito.SelectedValue
        id_medio_pago = txtmedioPago.SelectedValue
        id_moneda = txtmondeda.SelectedValue
        ' The text is converted implicitly to Decimal, so text that does not parse as a number
        ' throws here instead of closing the dialog.
        tipo_cambio = txttipocambio.Text
        ActividadEconomica = CBActividadEconomica.SelectedValue

        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads sale conditions into the combo. A DataSet with no tables counts as "not loaded yet".
    ''' After the first successful call the service result is cached in CondicionVentas, so later
    ''' loads make no network call.
    ''' </summary>
    Public Sub CargarCondicionVenta()

        If CondicionVentas.Tables.Count = 0 Then
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = cliente.SelectCondicionVentas
                ' The cache is filled before binding. If the call fails, it stays empty and the
                ' next load retries the service.
                CondicionVentas = ds

                Me.txtCondicionVenta.DataSource = ds.Tables(0)
                Me.txtCondicionVenta.DisplayMember = "condicion_venta"
                Me.txtCondicionVenta.ValueMember = "id_condicion_venta"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            End Try
        Else
            Me.txtCondicionVenta.DataSource = CondicionVentas.Tables(0)
            Me.txtCondicionVenta.DisplayMember = "condicion_venta"
            Me.txtCondicionVenta.ValueMember = "id_condicion_venta"
        End If


    End Sub
    ''' <summary>
    ''' Works the same way as CargarCondicionVenta for payment methods, with MediosPagos as the
    ''' cache and "medio_pago"/"id_medio_pago" as the display/value columns.
    ''' </summary>
    Public Sub CargarMediosPagos()

        If MediosPagos.Tables.Count = 0 Then
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = cliente.SelectMediosPagos
                MediosPagos = ds
                Me.txtmedioPago.DataSource = ds.Tables(0)
                Me.txtmedioPago.DisplayMember = "medio_pago"
                Me.txtmedioPago.ValueMember = "id_medio_pago"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            End Try
        Else
            Me.txtmedioPago.DataSource = MediosPagos.Tables(0)
            Me.txtmedioPago.DisplayMember = "medio_pago"
            Me.txtmedioPago.ValueMember = "id_medio_pago"
        End If


    End Sub
    ''' <summary>
    ''' Works the same way for currencies, with Monedas as the cache and "nombre_moneda"/"id_moneda"
    ''' as the display/value columns.
    ''' </summary>
    Public Sub CargarMonedas()

        If Monedas.Tables.Count = 0 Then
            Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataSet
                ds = cliente.SelectMonedas
                Monedas = ds
                Me.txtmondeda.DataSource = ds.Tables(0)
                Me.txtmondeda.DisplayMember = "nombre_moneda"
                Me.txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
                Me.Hide()
                FentabexToolsServiceClient.Abort()
            End Try
        Else
            Me.txtmondeda.DataSource = Monedas.Tables(0)
            Me.txtmondeda.DisplayMember = "nombre_moneda"
            Me.txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub
    ''' <summary>
    ''' Runs only on user changes. Condition "02" unlocks the credit term. Any other condition
    ''' disables it, rebinds the term list and forces "0" ("No aplica"), so a term chosen earlier is
    ''' not carried into a non-credit sale.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False

            CargarPlazocredito()
            txtplazocredito.SelectedValue = "0"
        End If
    End Sub
    ''' <summary>
    ''' Only a user change of currency refreshes the rate. The currency selected during Load does
    ''' not trigger this, so the incoming tipo_cambio is kept until the user picks another currency.
    ''' </summary>
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    ''' <summary>
    ''' Asks the service for the rate of the selected currency for id_cliente_ws and shows the
    ''' "tarifa" column of the first row of the first returned table. Errors are handled with the
    ''' same message, hide and abort pattern as the loaders.
    ''' </summary>
    Private Sub traertarifasTipoCambio()

        Dim FentabexToolsServiceClient As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim cliente As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As New DataSet
            Dim moneda As String
            ' With an empty currency list, the service is not called and the rate text is left
            ' unchanged.
            If Not txtmondeda.Items.Count = 0 Then
                moneda = txtmondeda.SelectedValue
                ds = cliente.SelecttarifasTipoCambio(id_cliente_ws, moneda.ToString())
                ' If the service returns a table with no rows, Rows(0) throws
                ' IndexOutOfRangeException, which none of the catches below handle.
                txttipocambio.Text = ds.Tables(0).Rows(0).Item("tarifa").ToString
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            FentabexToolsServiceClient.Abort()
        End Try
    End Sub
End Class
