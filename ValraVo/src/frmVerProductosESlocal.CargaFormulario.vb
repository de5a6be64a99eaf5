' Fills the product form's combo boxes and grids from a remote web service client and a local
' data-access class, computes sale prices from the discount and tax grids, and sets the form up
' for either a new or an edited product. The load handler drives the order: in new-product mode it
' calls each loader in turn and zeroes the numeric fields. In edit mode it only locks fields and
' adjusts the composite-product controls. Most loaders share one error pattern: a timeout, fault
' or communication error shows a support message, hides the form and aborts the shared service
' client. Any other exception propagates to the caller.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.ServiceModel

Partial Public Class frmVerProductosESlocal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the location combo, preferring the already-filled LocalizacionesActivasAux table over
    ''' a service call filtered by id_cliente_ws.
    ''' </summary>
    Public Sub CargarLocalizacionPVActivas()

        ' Only an empty cached table triggers the remote call. When the cache has rows, the else
        ' branch binds it and leaves the replicate button's state as it was.
        If LocalizacionesActivasAux.Rows.Count = 0 Then

            ' The client held in ws is the one aborted in the handlers below, so a failed call
            ' leaves the shared Instancia aborted.
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim fentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ListLocalizacion As New Data.DataSet

                ListLocalizacion = fentabexTools.SelectLocalizacionPVActivas(id_cliente_ws)

                ' The combo shows the "Localización" column and returns "Codigo" as SelectedValue,
                ' which later code compares against the user's location.
                CBUbicacion.DataSource = ListLocalizacion.Tables(0)
                CBUbicacion.DisplayMember = "Localización"
                CBUbicacion.ValueMember = "Codigo"

                ' Replicating to another location is offered only when the service returns more
                ' than two locations. For example, 2 rows disable the button and 3 rows enable it.
                If ListLocalizacion.Tables.Count > 0 AndAlso ListLocalizacion.Tables(0).Rows.Count <= 2 Then
                    btnReplicarProductoEnOtraUbicacion.Enabled = False
                Else
                    btnReplicarProductoEnOtraUbicacion.Enabled = True
                End If

            Catch eTimeout As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try
        Else
            CBUbicacion.DataSource = LocalizacionesActivasAux
            CBUbicacion.DisplayMember = "Localización"
            CBUbicacion.ValueMember = "Codigo"
        End If
    End Sub

    ''' <summary>
    ''' Builds an in-memory two-row table, so this loader needs no service call and cannot hit the
    ''' error handlers used elsewhere.
    ''' </summary>
    Private Sub CargarTipoProductoHacienda()
        Dim dt As New DataTable("Tabla")
        dt.Columns.Add("Codigo")
        dt.Columns.Add("Descripcion")

        Dim dr As DataRow = dt.NewRow()
        ' The stored value has no accent while the displayed text does. Code reading SelectedValue
        ' sees "Mercancia", not the displayed text.
        dr("Codigo") = "Mercancia"
        dr("Descripcion") = "Mercancía"
        dt.Rows.Add(dr)


        dr = dt.NewRow
        dr("Codigo") = "Servicio"
        dr("Descripcion") = "Servicio"
        dt.Rows.Add(dr)


        'LLenar el comboBox con la tabla 'Tabla' y los miembros 'Codigo'
        'y 'Descripcion' implementados en 'dt'
        CBTipoPro.DataSource = dt
        CBTipoPro.ValueMember = "Codigo"
        CBTipoPro.DisplayMember = "Descripcion"
    End Sub

    ''' <summary>
    ''' Reads the measurement units from the local data-access class rather than the web service.
    ''' The remote client is fetched only so the catch blocks can abort it.
    ''' </summary>
    Public Sub CargarUnidadesMedidaHacienda()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexTools As AccesoLocalDB.FentabexToolsServiceLocal = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim ListUnidadesMedidaHacienda = New Data.DataSet

            ListUnidadesMedidaHacienda = fentabexTools.SelectUnidadMedidasHacienda()

            ' The first table must hold "descripcion_unidad_medida" and "id_unidad_medida".
            ' Otherwise the display and value members cannot resolve.
            CBUnidadMedida.DataSource = ListUnidadesMedidaHacienda.Tables(0)
            CBUnidadMedida.DisplayMember = "descripcion_unidad_medida"
            CBUnidadMedida.ValueMember = "id_unidad_medida"
        Catch y As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch u As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch i As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Same cache-or-fetch pattern as the location loader, using UnidadesMedidaInternasAux and the
    ''' service call for active internal units of id_cliente_ws.
    ''' </summary>
    Public Sub CargarUnidadMedidasInternasActivas()
        If UnidadesMedidaInternasAux.Rows.Count = 0 Then
            Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Try
                Dim fentabexTools As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim ListUnidadMedidasint As New Data.DataSet

                ListUnidadMedidasint = fentabexTools.SelectUnidadMedidasintActivas(id_cliente_ws)

                CBMedidaInternaPro.DataSource = ListUnidadMedidasint.Tables(0)
                CBMedidaInternaPro.DisplayMember = "NombreUnidadMedidaInterna"
                CBMedidaInternaPro.ValueMember = "Codigo"
            Catch eTimeout As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws.Abort()
            Catch ex As ServiceModel.CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
                Me.Hide()
                ws.Abort()
            End Try
        Else
            CBMedidaInternaPro.DataSource = UnidadesMedidaInternasAux
            CBMedidaInternaPro.DisplayMember = "NombreUnidadMedidaInterna"
            CBMedidaInternaPro.ValueMember = "Codigo"
        End If
    End Sub

    ''' <summary>
    ''' Loads the tax list from the local data-access class. Display text comes from
    ''' "ImpuestoNombre" and the value from "codigo".
    ''' </summary>
    Public Sub CargarImpuestosHacienda()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexTools As AccesoLocalDB.FentabexToolsServiceLocal = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim ListImpuestos = New Data.DataSet

            ListImpuestos = fentabexTools.SelectImpuestosExcepciones()

            drpImpuestos.DataSource = ListImpuestos.Tables(0)
            drpImpuestos.DisplayMember = "ImpuestoNombre"
            drpImpuestos.ValueMember = "codigo"
        Catch y As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch u As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch i As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the sum of all active discount percentages once to the given amount. An empty
    ''' discount grid returns the amount unchanged.
    ''' </summary>
    Public Function ObtenerPrecioConDescuentos(MontoProducto) As String
        Dim porcentajeDescuento As Decimal = 0
        Dim precioAVender As Decimal = CDec(MontoProducto)

        If DGVDescuento.RowCount <> 0 Then

            'Obtener el porcentaje del descuento
            For Each elementoDescuento As DataGridViewRow In DGVDescuento.Rows
                ' Column 2 is the active flag and must equal "1". Column 1 holds the percentage,
                ' and percentages from several rows are added, not compounded.
                If elementoDescuento.Cells(2).Value = "1" Then 'que este activo Indicador
                    porcentajeDescuento = porcentajeDescuento + CDec(elementoDescuento.Cells(1).Value) 'Porcentaje de descuento
                End If
            Next


            'Obtener el precio de venta del producto sin impuestos, pero con el descuento incluido
            Dim PrecioSinImpuesto As Decimal = CDec(MontoProducto)
            ' Worked example: an amount of 1000 with active rows of 10 and 5 gives 15, so 1000 -
            ' 1000*0.15 = 850. An inactive 20 row would be ignored.
            precioAVender = MontoProducto - (PrecioSinImpuesto * (porcentajeDescuento / 100))

        End If
        Return precioAVender
    End Function

    ''' <summary>
    ''' Adds the summed percentage of the active non-"01" tax rows to the amount. If an active "01"
    ''' row exists, a further 13% is added on top of that result.
    ''' </summary>
    Public Function ObtenerPrecioConImpuestos(MontoProducto) As String
        Dim PorcentajeImpuestoVenta As Decimal = 0
        Dim precioAVender As Decimal = CDec(MontoProducto)
        Dim PorIVA As Boolean = False

        If DGVImpuestos.RowCount <> 0 Then
            Dim codigoExcepcion As String
            Dim MontoImpuestoCompra As String
            Dim Codigo As String
            Dim Activo As Boolean
            Dim ImpuestoAUsar As String
            For Each elementoImpuesto As DataGridViewRow In DGVImpuestos.Rows
                ' Spaces are stripped from the exception code in column 7, so a value of only
                ' blanks counts as empty and does not switch to the purchase amount.
                codigoExcepcion = elementoImpuesto.Cells(7).Value.ToString.Replace(" ", "")
                ' Column 6 holds the purchase tax value. A database null becomes an empty string
                ' here.
                MontoImpuestoCompra = IIf(IsDBNull(elementoImpuesto.Cells(6).Value), "", elementoImpuesto.Cells(6).Value)
                Codigo = elementoImpuesto.Cells(1).Value
                Activo = elementoImpuesto.Cells(4).Value = "1"

                ' An active "01" row only sets the flag. Its own percentage column is not added to
                ' the running total.
                If Codigo = "01" And Activo Then
                    PorIVA = True
                ElseIf Activo Then
                    ' For codes "07" or "08" with a non-empty exception code, the percentage comes
                    ' from column 6. Every other active row uses column 3.
                    If (Codigo = "07" Or Codigo = "08") And codigoExcepcion <> String.Empty Then
                        ImpuestoAUsar = MontoImpuestoCompra
                    Else
                        ImpuestoAUsar = elementoImpuesto.Cells(3).Value
                    End If
                    PorcentajeImpuestoVenta = PorcentajeImpuestoVenta + CDec(ImpuestoAUsar) 'Impuesto de venta sugerido para el producto
                End If
            Next

            If PorIVA Then
                ' Worked example: an amount of 1000 with one active 10% row and an active "01" row
                ' gives 1000 + 100 = 1100, then 1100 + 1100*0.13 = 1243. Without the "01" row the
                ' result is 1100.
                Dim PrecioVentasIVA As Decimal = MontoProducto + (MontoProducto * (PorcentajeImpuestoVenta / 100))
                precioAVender = PrecioVentasIVA + (PrecioVentasIVA * 0.13)
            Else
                precioAVender = MontoProducto + (MontoProducto * (PorcentajeImpuestoVenta / 100))
            End If

        End If
        Return precioAVender
    End Function

    Private Sub txtPrecioCompra_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub txtutilidad_TextChanged(sender As Object, e As EventArgs) Handles txtutilidad.TextChanged
    End Sub

    ''' <summary>
    ''' Closes and disposes this form, then opens a fresh inventory form. The new instance is
    ''' created before Dispose so it can still be shown afterwards.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Dim ficha As New frmInventariolocal
        Me.Dispose()
        ficha.Show()
    End Sub

    ''' <summary>
    ''' frmEditar selects the mode. Only the new-product branch calls the combo loaders in this
    ''' file, so in edit mode those lists must already be bound elsewhere.
    ''' </summary>
    Private Sub frmVerProductosESlocal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If frmEditar = True Then
            ' objetos generales
            TabProductoCompuestoProductos.Enabled = False
            TabHomologacionProducto.Enabled = False
            tabTiendaVirtual.Enabled = False
            ' The location and product code are locked while editing, since the homologation
            ' lookup keys on CBUbicacion.Text and txtcodigoPro.Text.
            CBUbicacion.Enabled = False
            txtcodigoPro.Enabled = False
            txtPrecioSugerido.Text = 0

            txtutilidad_TextChanged(sender, e)

            ' A composite product shows the suggested-price button and cannot be turned back into
            ' a simple product. A simple product hides all suggested-price controls and the
            ' composite checkbox itself.
            If ChkProductoCompuesto.Checked = True Then
                ind_UltimoPrecioCompra.Visible = False
                btnUtilizarPrecioSugerido.Visible = True
                ChkProductoCompuesto.Enabled = False
            Else
                lblPrecioSugerido.Visible = False
                txtPrecioSugerido.Visible = False
                btnUtilizarPrecioSugerido.Visible = False
                ChkProductoCompuesto.Visible = False
            End If

            ' Captures the purchase price as it was when the form opened, before the user can
            ' change it.
            PrecioCompraAnterior = txtPrecioCompra.Text

        Else
            ' The loaders run in sequence on the UI thread. A service error in one hides the form,
            ' but the remaining loaders still run.
            CargarTipoCodigo()
            CargarProveedoresActivos()
            CargarCategoriasActivas()

            CargarTipoProductoHacienda()
            CargarLocalizacionPVActivas()
            CargarUnidadesMedidaHacienda()
            CargarUnidadMedidasInternasActivas()
            CargarImpuestosHacienda()
            CargarFactoresIVA()


            Me.TabProductoCompuestoProductos.Enabled = False
            Me.TabHomologacionProducto.Enabled = False
            tabTiendaVirtual.Enabled = False

            ' Numeric fields are seeded with 0 so later conversions of their text start from a
            ' number rather than an empty string.
            Me.txtPrecioCompra.Text = 0
            Me.txtutilidad.Text = 0
            Me.txtprecioVenta.Text = 0

            ' Agregando los campos de porcentaje1
            Me.txtPrecioVenta2.Text = 0
            Me.precioVenta2ConIVA.Text = 0
            Me.txtPrecioVenta3.Text = 0
            Me.precioVenta3ConIVA.Text = 0

            Me.txtprecioFinal.Text = 0
            Me.txtexistenciaActual.Text = 0
            Me.txtCantMinima.Text = 0
            Me.txtUnidadReponer.Text = 0

            Me.CkbIndActivoProducto.Checked = True

            Me.btnReplicarProductoEnOtraUbicacion.Visible = False

            txtutilidad_TextChanged(sender, e)
            ' Calls the composite-product checkbox handler directly so the controls match the
            ' checkbox state without waiting for a user click.
            ChkProductoCompuesto_CheckedChanged(sender, e)

            ' Keeps a reference to the homologation page so CargarGridProductosHomologacion can
            ' re-insert it after removing it from TabControl1. This assignment happens only in the
            ' new-product branch.
            tabHomologacion = TabControl1.TabPages("TabHomologacionProducto")
        End If

    End Sub

    ''' <summary>
    ''' Looks up the code typed in tbxCodigoCabys through the web service. Nothing happens when the
    ''' box is empty or no row comes back.
    ''' </summary>
    Private Sub CargarCodigosCabys()
        If tbxCodigoCabys.Text <> "" Then
            Dim dsCodigosCabys As New Data.DataSet

            dsCodigosCabys = FentabexToolsServiceClientInstance.Instancia.ObtenerCodigosCabys("", tbxCodigoCabys.Text)

            If dsCodigosCabys.Tables.Count > 0 AndAlso dsCodigosCabys.Tables(0).Rows.Count > 0 Then
                ' Only the first returned row is used: item 0 is the code, item 1 the description
                ' and item 2 the IVA shown in tbxIVACodigoCabys.
                tbxDescripcionCodigoCabys.Text = dsCodigosCabys.Tables(0).Rows(0).Item(1).ToString()

                tbxIVACodigoCabys.Text = dsCodigosCabys.Tables(0).Rows(0).Item(2).ToString()

                Dim dtView As New DataView(dsCodigosCabys.Tables(1))
                Dim CodigoCabys As String = dsCodigosCabys.Tables(0).Rows(0).Item(0).ToString()
                ' The code is concatenated without quotes, so the filter compares it as a numeric
                ' literal. For example, "123" yields the filter "codigo_cabys=123" over the second
                ' table.
                dtView.RowFilter = "codigo_cabys=" & CodigoCabys
                dgvCategoriasCodigoCabys.DataSource = dtView
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the IVA factor combo from the local data-access class. Update forces an immediate
    ''' repaint of the control.
    ''' </summary>
    Private Sub CargarFactoresIVA()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim fentabexTools As AccesoLocalDB.FentabexToolsServiceLocal = New AccesoLocalDB.FentabexToolsServiceLocal()
            Dim ListFactoresIVA = New Data.DataSet

            ListFactoresIVA = fentabexTools.SelectImpuestosFactoresIVA()

            CBFactorIVA.DataSource = ListFactoresIVA.Tables(0)
            CBFactorIVA.DisplayMember = "descripcion"
            CBFactorIVA.ValueMember = "codigo"
            CBFactorIVA.Update()
        Catch y As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch u As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch i As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Reads company settings and the user's role to decide whether the homologation tab appears
    ''' and whether it can be edited. It then loads this product's homologated items.
    ''' </summary>
    Private Sub CargarGridProductosHomologacion()
        Dim ws As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' The tab stays visible only for roles "01", "02", "04" and "05". Any other UsuarioRol
            ' loses the tab.
            Dim ListRolesPermitido As New List(Of String)
            ListRolesPermitido.Add("01")
            ListRolesPermitido.Add("02")
            ListRolesPermitido.Add("04")
            ListRolesPermitido.Add("05")

            Dim dt As DataTable = ws.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            Dim atributo As String
            ' Each settings row pairs "atributo" with "valor". Rows with a null attribute or an
            ' unlisted name are skipped, and a flag whose row is absent keeps its previous value.
            For Each row As DataRow In dt.Rows
                If Not IsDBNull(row("atributo")) Then
                    atributo = row("atributo")
                    Select Case atributo
                        Case "RecepcionAutomaticaDocumentosPorEmail"
                            RecepcionAutomaticaDocumentosPorEmail = Convert.ToBoolean(row("valor"))
                        Case "RolAdminNOPuedeEditarHomologaciones"
                            RolAdminNOPuedeEditarHomologaciones = Convert.ToBoolean(row("valor"))
                        Case "RolAdminPuedeEditarHomologaciones"
                            RolAdminPuedeEditarHomologaciones = Convert.ToBoolean(row("valor"))
                        Case "RolAdminEditaHomologacionesPorLocalizacion"
                            RolAdminEditaHomologacionesPorLocalizacion = Convert.ToBoolean(row("valor"))
                    End Select
                End If
            Next

            ' When RecepcionAutomaticaDocumentosPorEmail is false, the tab is removed for every
            ' role.
            If RecepcionAutomaticaDocumentosPorEmail Then
                If ListRolesPermitido.Contains(UsuarioRol) = False Then
                    If TabControl1.TabPages.ContainsKey("TabHomologacionProducto") Then
                        TabControl1.TabPages.RemoveByKey("TabHomologacionProducto")
                    End If
                Else
                    If Not TabControl1.TabPages.ContainsKey("TabHomologacionProducto") Then
                        ' A missing page is re-added at the end, using the reference saved during
                        ' load. On that call the page is not set up and no grid is loaded.
                        TabControl1.TabPages.Insert(TabControl1.TabCount, tabHomologacion)
                    Else
                        ' The page starts read-only. The edit and replicate buttons and the
                        ' supplier fields are enabled only if the role check below passes.
                        TabHomologacionProducto.Enabled = True
                        btnProcesarEdicionHomologacion.Enabled = False
                        btnReplicarHomologacion.Enabled = False
                        tbxCodProductoProveedor.Enabled = False
                        tbxNombreProdProveedor.Enabled = False

                        ' Editing is allowed for role "01", or for role "02" when either
                        ' RolAdminPuedeEditarHomologaciones is set or
                        ' RolAdminEditaHomologacionesPorLocalizacion is set and UsuarioUbicacion
                        ' equals the selected location code.
                        If (UsuarioRol = "01" Or (UsuarioRol = "02" And RolAdminPuedeEditarHomologaciones) Or (UsuarioRol = "02" And RolAdminEditaHomologacionesPorLocalizacion And (UsuarioUbicacion = CBUbicacion.SelectedValue))) Then
                            Utils.CargarLocalizacionesActivas(CBUbicacionProdHomologacion, True)
                            ' The homologation location combo starts on the product's own
                            ' location.
                            CBUbicacionProdHomologacion.SelectedValue = CBUbicacion.SelectedValue

                            Utils.CargarComboTipoIdentificacion(CBTipoIdentificacionHomologacion)

                            btnProcesarEdicionHomologacion.Enabled = True
                            btnReplicarHomologacion.Enabled = True
                            tbxCodProductoProveedor.Enabled = True
                            tbxNombreProdProveedor.Enabled = True
                        End If

                        Dim dsProductosHomologados As New Data.DataSet
                        ' The query uses the location's displayed text, not its code, together
                        ' with the product code.
                        dsProductosHomologados = ws.SelectProductosHomologacionPorProducto(id_cliente_ws, CBUbicacion.Text, txtcodigoPro.Text)
                        ' The grid is bound only when rows exist, so an empty result leaves
                        ' whatever data the grid already held.
                        If dsProductosHomologados.Tables(0).Rows.Count > 0 Then
                            DGVProductosHomologados.DataSource = dsProductosHomologados.Tables(0)
                        End If
                    End If
                End If
            Else
                If TabControl1.TabPages.ContainsKey("TabHomologacionProducto") Then
                    TabControl1.TabPages.RemoveByKey("TabHomologacionProducto")
                End If
            End If
        Catch y As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws.Abort()
        Catch u As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws.Abort()
        Catch i As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            ws.Abort()
        End Try

    End Sub

End Class
