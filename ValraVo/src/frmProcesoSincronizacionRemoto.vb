''' <summary>
''' Drives a three-step synchronization wizard: step 1 sends pending clients, step 2 sends products
''' and their relations, and step 3 sends invoices, invoice details and payments. The field pasoNro
''' holds the current step and is shared by every handler. The Continue, Back and Sync handlers read
''' it to choose which loader or sync routine to run. Each CargarPaso function reloads the pending
''' data through the helper, shows a count in the checklist and sets the buttons. The sync handler
''' then runs that step's upload off the UI thread, marks successful rows locally, reloads the step
''' and shows the per-row result in the grid.
''' </summary>
Public Class frmProcesoSincronizacionRemoto
    ''' <summary>
    ''' Current step, from 1 to 3. Only the CargarPaso functions assign it, so navigation and sync
    ''' always follow the last step that was loaded.
    ''' </summary>
    Dim pasoNro As Integer = 1
    ''' <summary>
    ''' Holds the DataSet from the most recent load. Its table positions depend on which helper
    ''' query filled it, either clients and products or invoices and payments.
    ''' </summary>
    Dim datos As DataSet
    Private helper As New SincronizacionLocalHelper


    ''' <summary>
    ''' The form opens on step 1. CargarPaso1 catches and reports its own errors, so this outer
    ''' Catch rarely sees anything.
    ''' </summary>
    Private Sub frmProcesoSincronizacionRemoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CargarPaso1()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Uses table 0 of the client/product query as the pending clients. With zero rows, Continue is
    ''' enabled and Sync is disabled. Otherwise the reverse applies, so the user cannot move on
    ''' while clients are still pending. Back is disabled because this is the first step.
    ''' </summary>
    Function CargarPaso1()
        Try
            pasoNro = 1
            lblPasos.Text = String.Format("PASO {0} DE 3", pasoNro)

            datos = helper.ObtenerClientesYProductosNoSincronizados(VariablesLocales.id_cliente_ws)

            Dim dtClientes As DataTable = datos.Tables.Item(0)

            listDatosSincronizar.Items.Clear()
            ' The item is added unchecked. After a sync, the sync handler checks item 0 to mark
            ' the step as done.
            listDatosSincronizar.Items.Add($"CLIENTES {dtClientes.Rows.Count}", False)

            If dtClientes.Rows.Count = 0 Then
                btnContinuar.Enabled = True
                btnSincronizar.Enabled = False
            Else
                btnContinuar.Enabled = False
                btnSincronizar.Enabled = True
            End If

            btnVolver.Enabled = False
        Catch ex As Exception
            MsgBox("No se pudieron cargar los clientes pendientes: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reruns the same query as step 1 but reads tables 1 to 3. Only the product count is
    ''' displayed, yet all three tables decide the buttons. For example, 0 products with 2
    ''' client-product relation rows still enables Sync and disables Continue.
    ''' </summary>
    Function CargarPaso2()
        Try
            pasoNro = 2
            lblPasos.Text = String.Format("PASO {0} DE 3", pasoNro)

            datos = helper.ObtenerClientesYProductosNoSincronizados(VariablesLocales.id_cliente_ws)

            Dim dtProductos As DataTable = datos.Tables.Item(1)
            Dim dtRelacionCliProd As DataTable = datos.Tables.Item(2)
            Dim dtRelacionClientes As DataTable = datos.Tables.Item(3)

            listDatosSincronizar.Items.Clear()
            listDatosSincronizar.Items.Add($"PRODUCTOS {dtProductos.Rows.Count}", False)

            If dtProductos.Rows.Count = 0 And dtRelacionCliProd.Rows.Count = 0 And
            dtRelacionClientes.Rows.Count = 0 Then
                btnContinuar.Enabled = True
                btnSincronizar.Enabled = False
            Else
                btnContinuar.Enabled = False
                btnSincronizar.Enabled = True
            End If

            ' Back is enabled so the user can return to step 1.
            btnVolver.Enabled = True
        Catch ex As Exception
            MsgBox("No se pudieron cargar los productos pendientes: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Queries invoices and payments with the argument "1" and binds all seven tables by position.
    ''' Only the invoice row count decides whether Sync is enabled. Continue is always disabled
    ''' because there is no step after 3.
    ''' </summary>
    Function CargarPaso3()
        Try
            pasoNro = 3
            lblPasos.Text = String.Format("PASO {0} DE 3", pasoNro)
            datos = helper.ObtenerFacturasYPagosNoSincronizados(VariablesLocales.id_cliente_ws, "1")
            Dim dtFacturas As DataTable = datos.Tables.Item(0)
            Dim dtFacturas_detalle As DataTable = datos.Tables.Item(1)
            Dim dtEmpresas As DataTable = datos.Tables.Item(2)
            Dim dtEmpresas_formas As DataTable = datos.Tables.Item(3)
            Dim dtPagos As DataTable = datos.Tables.Item(4)
            Dim dtPagosFacturas As DataTable = datos.Tables.Item(5)
            Dim dtPagosFacturas_formas As DataTable = datos.Tables.Item(6)

            listDatosSincronizar.Items.Clear()
            listDatosSincronizar.Items.Add($"FACTURAS {dtFacturas.Rows.Count}", False)

            btnContinuar.Enabled = False

            btnVolver.Enabled = True

            If dtFacturas.Rows.Count > 0 Then
                btnSincronizar.Enabled = True
            Else
                btnSincronizar.Enabled = False
            End If

        Catch ex As Exception
            MsgBox("No se pudieron cargar las facturas pendientes: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Clears the progress bar and result grid before advancing from step 1 to 2 or from 2 to 3.
    ''' Step 3 has no case, so the click does nothing there.
    ''' </summary>
    Private Sub btnContinuar_Click(sender As Object, e As EventArgs) Handles btnContinuar.Click
        ProgressBar1.Value = 0
        lblEstadoProgressBar.Text = ""
        DataGridView1.DataSource = Nothing
        DataGridView1.Refresh()
        Select Case pasoNro
            Case 1 : CargarPaso2()
            Case 2 : CargarPaso3()
        End Select
    End Sub


    ''' <summary>
    ''' Mirrors Continue and goes from 3 to 2 or from 2 to 1. Step 1 has no case, matching its
    ''' disabled Back button.
    ''' </summary>
    Private Sub btnVolver_Click(sender As Object, e As EventArgs) Handles btnVolver.Click
        ProgressBar1.Value = 0
        lblEstadoProgressBar.Text = ""
        DataGridView1.DataSource = Nothing
        DataGridView1.Refresh()
        Select Case pasoNro
            Case 2 : CargarPaso1()
            Case 3 : CargarPaso2()
        End Select
    End Sub


    ''' <summary>
    ''' For each result row whose ERRONEA is "0", asks the local service to delete that invoice. The
    ''' invoice is identified by number, branch, terminal and localization. Rows flagged otherwise
    ''' stay local, so a later sync retries them.
    ''' </summary>
    Private Sub EliminarFacturasSincronizadas(resultado As DataTable)
        Dim servicioWeb As New AccesoLocalDB.FentabexToolsServiceLocal
        For Each row In resultado.Rows
            If row("ERRONEA") = "0" Then
                servicioWeb.EliminarFacturaSincronizada(VariablesLocales.id_cliente_ws,
                                                    CInt(row("N° FACTURA")),
                                                    row("SUCURSAL"),
                                                    row("N° TERMINAL"),
                                                    row("LOCALIZACION"),
                                                    VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks each product with ERRONEA "0" as synchronized, keyed by product code and localization.
    ''' Rows with failures are left pending for the next attempt.
    ''' </summary>
    Private Sub ActualizarProductosSincronizados(resultado As DataTable)
        Dim servicioWeb As New AccesoLocalDB.FentabexToolsServiceLocal
        For Each row In resultado.Rows
            If row("ERRONEA") = "0" Then
                servicioWeb.ActualizarProductoSincronizado(VariablesLocales.id_cliente_ws,
                                                        row("CODIGO PRODUCTO"),
                                                        row("LOCALIZACION"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks each client with ERRONEA "0" as synchronized, keyed by identification and
    ''' identification type. Failed clients reappear when step 1 reloads.
    ''' </summary>
    Private Sub ActualizarClientesSincronizados(resultado As DataTable)
        Dim servicioWeb As New AccesoLocalDB.FentabexToolsServiceLocal
        For Each row In resultado.Rows
            If row("ERRONEA") = "0" Then
                servicioWeb.ActualizarClienteSincronizado(VariablesLocales.id_cliente_ws,
                                                        row("IDENTIFICACION"),
                                                        row("TIPO IDENTIFICACION"))
            End If
        Next
    End Sub


    ''' <summary>
    ''' Runs the upload only if the helper reports an internet connection. Sync is disabled before
    ''' awaiting so a second click cannot start a parallel upload.
    ''' </summary>
    Private Async Function btnSincronizar_Click(sender As Object, e As EventArgs) As Task(Of Boolean) Handles btnSincronizar.Click
        Dim resultado As New DataTable

        Dim ds As New SincronizacionLocalHelper

        If ds.CheckForInternetConnection = True Then

            ProgressBar1.Value = 0

            btnSincronizar.Enabled = False

            Try
                Select Case pasoNro
                    Case 1
                        lblEstadoProgressBar.Text = "SINCRONIZANDO CLIENTES, DIRECCIONES, CORREOS Y TELEFONOS..."
                        ' Task.Run moves the upload off the UI thread. After Await, the code
                        ' resumes on the WinForms context, so the control updates that follow are
                        ' allowed.
                        resultado = Await Task.Run(Function() ds.SincronizarClientes(False))
                        ActualizarClientesSincronizados(resultado)

                        ' Reloading after marking rows refreshes the count and resets the buttons
                        ' from the remaining pending data. The block below may then override those
                        ' buttons.
                        CargarPaso1()
                    Case 2
                        lblEstadoProgressBar.Text = "SINCRONIZANDO PRODUCTOS..."
                        resultado = Await Task.Run(Function() ds.SincronizarProductos(False))
                        ActualizarProductosSincronizados(resultado)
                        CargarPaso2()
                    Case 3
                        lblEstadoProgressBar.Text = "SINCRONIZANDO FACTURAS, DETALLES DE FACTURAS Y PAGOS..."
                        resultado = Await Task.Run(Function() ds.SincronizarFacturasDetallesYPagos(False, "1"))
                        EliminarFacturasSincronizadas(resultado)
                        CargarPaso3()
                End Select

                ' The grid shows the per-row outcome. The query looks for the first row whose
                ' ERRONEA is "1".
                DataGridView1.DataSource = resultado
                Dim err = (From c In resultado
                           Where c.Field(Of String)("ERRONEA") = "1").FirstOrDefault
                If IsNothing(resultado) Then
                    Throw New Exception
                Else
                    ' With no failed row, the bar is filled and the step item is checked. On step
                    ' 3 both buttons are disabled, since nothing remains. Steps 1 and 2 allow
                    ' Continue.
                    If IsNothing(err) Then
                        ProgressBar1.Value = 100
                        Me.listDatosSincronizar.SetItemChecked(0, True)
                        lblEstadoProgressBar.Text = "REGISTROS SINCRONIZADOS CORRECTAMENTE..."
                        If pasoNro = 3 Then
                            btnContinuar.Enabled = False
                            btnSincronizar.Enabled = False
                        Else
                            btnContinuar.Enabled = True
                        End If
                    Else
                        ' On a partial failure, Sync stays enabled for a retry. On steps 1 and 2,
                        ' Continue is also enabled, so the user may proceed despite the failed
                        ' rows.
                        ProgressBar1.Value = 100
                        Me.listDatosSincronizar.SetItemChecked(0, True)
                        lblEstadoProgressBar.Text = "ALGUNOS REGISTROS NO PUDIERON SINCRONIZARSE CORRECTAMENTE"
                        btnSincronizar.Enabled = True
                        If pasoNro = 3 Then

                        Else
                            btnContinuar.Enabled = True
                        End If
                    End If
                End If

            Catch qa_ex As Exception
                ' The sync button is re-enabled here so the step can be retried.
                btnSincronizar.Enabled = True
                ' Colors the bar dark red to signal the failure.
                ProgressBar1.BackColor = Color.FromArgb(150, 0, 0)
                ProgressBar1.Value = 100
                lblEstadoProgressBar.Text = "HA OCURRIDO UN ERROR INESPERADO. INTENTE NUEVAMENTE POR FAVOR"
            End Try
        Else
            MsgBox("No hemos podido validar su conexión a internet. No es posible continuar con la sincronización")
        End If

    End Function


    ''' <summary>
    ''' Turns each row into a dictionary from column name to value and serializes the list as a JSON
    ''' array. For example, 2 rows with 3 columns become two objects with three keys each.
    ''' MaxJsonLength is raised to Int32.MaxValue so large tables are not rejected by the
    ''' serializer's default length limit.
    ''' </summary>
    Private Function ConvertDataTabletoString(dt As DataTable) As String
        Dim Util As System.Web.Script.Serialization.JavaScriptSerializer = New System.Web.Script.Serialization.JavaScriptSerializer()
        Util.MaxJsonLength = Int32.MaxValue
        Dim rows As New List(Of Dictionary(Of String, Object))
        Dim row As Dictionary(Of String, Object)
        For Each dr As DataRow In dt.Rows
            row = New Dictionary(Of String, Object)
            For Each col As DataColumn In dt.Columns
                row.Add(col.ColumnName, dr(col))
            Next
            rows.Add(row)
        Next
        Return Util.Serialize(rows)
    End Function

End Class
