' Fills the product form's combo boxes and grids from a web service client and from fixed lists,
' and computes prices from the discount and tax grids. The Load handler takes one of two paths:
' editing a product locks its location and code and adjusts the compound-product tab, while a new
' product loads every catalog, disables the dependent tabs and zeroes the numeric fields. Each
' service-backed loader handles errors the same way: it shows a message, hides the form and aborts
' the client. The homologation tab is removed, reinserted or enabled according to company
' attributes from the service and the user's role, using a tab reference the Load handler saves
' beforehand.
Imports System.ServiceModel

Partial Public Class frmVerProductosES
    Inherits System.Windows.Forms.Form

    Private Sub CargarTipoProductoHacienda()
        ' Builds an in-memory two-row table so the combo's SelectedValue is the unaccented code
        ' ("Mercancia") while the user sees the accented description.
        Dim Tabla As New DataTable("Tabla")
        Tabla.Columns.Add("Codigo")
        Tabla.Columns.Add("Descripcion")
        Dim Registro As DataRow
        Registro = Tabla.NewRow()
        Registro("Codigo") = "Mercancia"
        Registro("Descripcion") = "Mercancía"
        Tabla.Rows.Add(Registro)
        Registro = Tabla.NewRow()
        Registro("Codigo") = "Servicio"
        Registro("Descripcion") = "Servicio"
        Tabla.Rows.Add(Registro)
        CBTipoPro.DataSource = Tabla
        CBTipoPro.ValueMember = "Codigo"
        CBTipoPro.DisplayMember = "Descripcion"
    End Sub
    Public Sub CargarUnidadesMedidaHacienda()
        ' The client held in WOLKV3 is the one the catch blocks abort; the call itself goes
        ' through WOLKV4.
        Dim WOLKV3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WOLKV4 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ds = WOLKV4.SelectUnidadMedidasHacienda()
            ' Only the first table of the returned DataSet is bound; the display and value members
            ' must match its column names or the combo shows the wrong text.
            CBUnidadMedida.DataSource = ds.Tables(0)
            CBUnidadMedida.DisplayMember = "descripcion_unidad_medida"
            CBUnidadMedida.ValueMember = "id_unidad_medida"

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            WOLKV3.Abort()
        End Try
    End Sub
    Public Sub CargarUnidadMedidasInternasActivas()
        ' A table already holding rows in UnidadesMedidaInternasAux is reused and the service is
        ' skipped; only an empty one triggers a fetch for id_cliente_ws.
        If UnidadesMedidaInternasAux.Rows.Count = 0 Then
            Dim WOLKV3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Try
                Dim WOLKV4 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

                Dim ds As New DataSet
                ds = WOLKV4.SelectUnidadMedidasintActivas(id_cliente_ws)
                CBMedidaInternaPro.DataSource = ds.Tables(0)
                CBMedidaInternaPro.DisplayMember = "NombreUnidadMedidaInterna"
                CBMedidaInternaPro.ValueMember = "Codigo"

            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                WOLKV3.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                WOLKV3.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
                Me.Hide()
                WOLKV3.Abort()
            End Try
        Else
            ' The cached table is bound with the same display and value members as the fetched
            ' one, so both branches give the combo the same shape.
            CBMedidaInternaPro.DataSource = UnidadesMedidaInternasAux
            CBMedidaInternaPro.DisplayMember = "NombreUnidadMedidaInterna"
            CBMedidaInternaPro.ValueMember = "Codigo"
        End If

    End Sub
    Public Sub CargarImpuestosHacienda()
        Dim WOLKV3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WOLKV4 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            Dim ds As New DataSet
            ' Fills the tax combo from the service's exceptions list; on failure it is left
            ' unbound, like the other loaders.
            ds = WOLKV4.SelectImpuestosExcepciones()
            drpImpuestos.DataSource = ds.Tables(0)
            drpImpuestos.DisplayMember = "ImpuestoNombre"
            drpImpuestos.ValueMember = "codigo"
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            WOLKV3.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Adds up the percentages in column 1 of every discount row whose column 2 is "1" and takes
    ''' that total share off the price, e.g. 1000 with active rows 10 and 5 gives 15 percent and
    ''' returns 850; with no rows the price comes back unchanged. The Decimal result is returned as
    ''' a String.
    ''' </summary>
    Public Function ObtenerPrecioConDescuentos(MontoProducto) As String
        Dim MontoTotalDescuentos As Decimal = 0
        Dim Monto As Decimal = MontoProducto
        If Me.DGVDescuento.RowCount <> 0 Then
            For Each row As DataGridViewRow In Me.DGVDescuento.Rows
                ' Rows whose column 2 is anything other than "1" add nothing to the total.
                If row.Cells(2).Value = "1" Then
                    MontoTotalDescuentos += row.Cells(1).Value
                End If
            Next
            Dim MontoConDescuento As Decimal = MontoProducto
            Monto = MontoProducto - (MontoConDescuento * (MontoTotalDescuentos / 100))
        End If
        Return Monto
    End Function
    ''' <summary>
    ''' Same filter as ObtenerPrecioConDescuentos but returns only the summed percentage, e.g. rows
    ''' 10 and 5 give 15, and 0 when the grid is empty.
    ''' </summary>
    Public Function ObtenerDescuentos() As String
        Dim MontoTotalDescuentos As Decimal = 0
        If Me.DGVDescuento.RowCount <> 0 Then
            For Each row As DataGridViewRow In Me.DGVDescuento.Rows
                If row.Cells(2).Value = "1" Then
                    MontoTotalDescuentos += row.Cells(1).Value
                End If
            Next
        End If
        Return MontoTotalDescuentos
    End Function
    ''' <summary>
    ''' Adds the summed tax percentage to the price and, when a row with code "01" is flagged,
    ''' compounds a further fixed 13 percent. Example: 1000 with a flagged row of code "02" at 10
    ''' and a flagged "01" row gives 1000 + 100 = 1100, then 1100 + 143 = 1243. An empty grid
    ''' returns the price unchanged.
    ''' </summary>
    Public Function ObtenerPrecioConImpuestos(MontoProducto) As String
        Dim MontoTotalImpuestos As Decimal = 0
        Dim Monto As Decimal = MontoProducto
        Dim codigoTarifaIVA As String
        Dim mensajeTarifa As String
        Dim codigoTarifa As String
        Dim indicadorExonerado As Boolean
        Dim tieneIVA As Boolean = False
        Dim Total As String
        If Me.DGVImpuestos.RowCount <> 0 Then
            For Each row As DataGridViewRow In Me.DGVImpuestos.Rows
                ' Column 7 must not be null here, since ToString is called on it directly; spaces
                ' are stripped so a blank code compares equal to String.Empty.
                codigoTarifaIVA = row.Cells(7).Value.ToString.Replace(" ", "")
                mensajeTarifa = IIf(IsDBNull(row.Cells(6).Value), "", row.Cells(6).Value)
                codigoTarifa = row.Cells(1).Value
                indicadorExonerado = row.Cells(4).Value = "1"
                ' A flagged "01" row only switches on the final 13 percent step and contributes
                ' nothing to the summed rate.
                If codigoTarifa = "01" And indicadorExonerado Then
                    tieneIVA = True
                    Continue For
                End If
                ' Rows whose column 4 is not "1" are skipped entirely and add no tax.
                If indicadorExonerado Then
                    ' For codes "07" and "08" with a non-empty column 7, the rate is taken from
                    ' column 6 (empty when DBNull); every other flagged row uses column 3.
                    If codigoTarifa = "07" Or codigoTarifa = "08" Then
                        If codigoTarifaIVA <> String.Empty Then
                            Total = mensajeTarifa
                        Else
                            Total = row.Cells(3).Value
                        End If
                    Else
                        Total = row.Cells(3).Value
                    End If
                    ' Total is a String, so it is converted to Decimal when added; a text that is
                    ' not numeric, such as an empty column 6, fails here.
                    MontoTotalImpuestos += Total
                End If
            Next
            'verificar si tiene IVA
            If tieneIVA Then
                ' The summed rate is applied first and the 13 percent is applied to that result,
                ' so the two compound rather than add (10 and 13 give 24.3 percent, not 23).
                Dim MontoConImpuestos As Decimal = MontoProducto
                MontoConImpuestos = MontoProducto + (MontoProducto * (MontoTotalImpuestos / 100))
                Monto = MontoConImpuestos + (MontoConImpuestos * (13 / 100))
            Else
                Dim MontoConImpuestos As Decimal = MontoProducto
                MontoConImpuestos = MontoProducto + (MontoProducto * (MontoTotalImpuestos / 100))
                Monto = MontoConImpuestos
            End If
        End If

        Return Monto
    End Function
    Private Sub txtPrecioCompra_TextChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub txtutilidad_TextChanged(sender As Object, e As EventArgs) Handles txtutilidad.TextChanged


    End Sub
    ''' <summary>
    ''' Returns to the form named by formularioSender, opening a new inventory form of that type;
    ''' any other value falls back to frmInventario. This form is disposed before the new one is
    ''' shown.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        If formularioSender = "frmInventarioBode" Then
            Dim frm As New frmInventarioBode
            Me.Dispose()
            frm.Show()
        Else
            Dim frm As New frmInventario
            Me.Dispose()
            frm.Show()
        End If



    End Sub
    Private Sub frmVerProductosES_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' frmEditar selects the edit path; its field values are expected to be set already, since
        ' this branch reads txtcodigoPro, CBUbicacion and txtPrecioCompra without loading the
        ' catalogs.
        If frmEditar = True Then
            CBUbicacion.Enabled = False
            txtcodigoPro.Enabled = False
            txtPrecioSugerido.Text = 0
            txtutilidad_TextChanged(sender, e)
            'si tiene producto compuesto
            If ChkProductoCompuesto.Checked Then
                ' Tab index 4 is taken as the compound-product tab in both branches; removing it
                ' shifts every later tab down by one index.
                Me.TabControl1.TabPages(4).Enabled = True
                ind_UltimoPrecioCompra.Visible = False
                btnUtilizarPrecioSugerido.Visible = True
                ' Components are loaded for the current client, location and product code, which
                ' is why those two fields are locked above rather than cleared.
                CargarProductosProductoCompuesto(id_cliente_ws, CBUbicacion.SelectedValue, txtcodigoPro.Text)
                ChkProductoCompuesto.Enabled = False
            Else
                ' en el caso de que no tenga producto compuesto
                lblPrecioSugerido.Visible = False
                txtPrecioSugerido.Visible = False
                btnUtilizarPrecioSugerido.Visible = False
                ChkProductoCompuesto.Visible = False
                Me.TabControl1.TabPages.RemoveAt(4)
                Me.TabControl1.Update()
            End If
            ' Keeps the purchase price as loaded so later changes can be compared against it.
            PrecioCompraAnterior = txtPrecioCompra.Text
            CargarCodigosCabys()
            ' si es primera vez solo se vuelve a cargar los datos 
        Else

            ' The catalogs are loaded before the numeric fields are zeroed and the change handlers
            ' are invoked, so those handlers see bound combos.
            CargarTipoCodigo()
            CargarProveedoresActivos()
            CargarCategoriasActivas()
            CargarTipoProductoHacienda()
            CargarLocalizacionPVActivas()
            CargarUnidadesMedidaHacienda()
            CargarUnidadMedidasInternasActivas()
            CargarImpuestosHacienda()
            CargarFactoresIVA()
            ' These tabs stay disabled on a new product, presumably until it exists; the code only
            ' guarantees they are disabled here.
            Tabimpuestos.Enabled = False
            TabdesPro.Enabled = False
            TabProductoCompuestoProductos.Enabled = False
            TabHomologacionProducto.Enabled = False

            txtPrecioCompra.Text = 0
            txtutilidad.Text = 0
            txtprecioVenta.Text = 0
            txtPrecioVenta2.Text = 0
            precioVenta2ConIVA.Text = 0
            txtPrecioVenta3.Text = 0
            precioVenta3ConIVA.Text = 0
            txtprecioFinal.Text = 0
            txtexistenciaActual.Text = 0
            txtCantMinima.Text = 0
            txtUnidadReponer.Text = 0
            CkbIndActivoProducto.Checked = True
            btnReplicarProductoEnOtraUbicacion.Visible = False
            txtutilidad_TextChanged(sender, e)
            ' Called directly so the compound-product controls take the state matching the
            ' checkbox's initial value without a user click.
            ChkProductoCompuesto_CheckedChanged(sender, e)

            '14/02/2019
            tabHomologacion = TabControl1.TabPages("TabHomologacionProducto")
            ' tabHomologacion must be captured first, because CargarGridProductosHomologacion may
            ' remove the tab and later reinserts it from this reference.
            CargarGridProductosHomologacion()
            tabTiendaVirtual.Enabled = False
            tabCodigoCabys.Enabled = False
        End If
    End Sub
    Private Sub CargarCodigosCabys()
        ' An empty code skips the lookup. When a table with rows comes back, the first row is taken
        ' as the match. A second table is required to fill the categories grid.
        If tbxCodigoCabys.Text <> "" Then
            Dim dsCodigoCabys As New DataSet
            dsCodigoCabys = FentabexToolsServiceClientInstance.Instancia.ObtenerCodigosCabys("", tbxCodigoCabys.Text)
            If dsCodigoCabys.Tables.Count > 0 AndAlso dsCodigoCabys.Tables(0).Rows.Count > 0 Then
                tbxDescripcionCodigoCabys.Text = dsCodigoCabys.Tables(0).Rows(0).Item(1).ToString()
                tbxIVACodigoCabys.Text = dsCodigoCabys.Tables(0).Rows(0).Item(2).ToString()
                ' The filter is applied to a DataView, so the second table itself keeps all its
                ' rows and only the grid shows those for the first row's code.
                Dim dwFiltros As New DataView(dsCodigoCabys.Tables(1))
                Dim codigo_cabys As String = dsCodigoCabys.Tables(0).Rows(0).Item(0).ToString()
                dwFiltros.RowFilter = "codigo_cabys=" & codigo_cabys
                dgvCategoriasCodigoCabys.DataSource = dwFiltros
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the IVA factor combo; Update forces an immediate repaint after the new binding.
    ''' </summary>
    Private Sub CargarFactoresIVA()
        Dim WOLKV3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim WOLKV4 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim ds As DataSet = WOLKV4.SelectImpuestosFactoresIVA()
            CBFactorIVA.DataSource = ds.Tables(0)
            CBFactorIVA.DisplayMember = "descripcion"
            CBFactorIVA.ValueMember = "codigo"
            CBFactorIVA.Update()
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            WOLKV3.Abort()
        End Try
    End Sub
    Private Sub CargarGridProductosHomologacion()
        Dim WOLKV3 As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Role codes allowed to see the homologation tab when automatic document reception is
            ' on; any other UsuarioRol loses the tab.
            Dim listaPermitidos As List(Of String) = New List(Of String) From {"01", "02", "04", "05"}

            ' Each row of the company data is an attribute/value pair; only the four named
            ' attributes are read and any other row is ignored. Convert.ToBoolean throws on a
            ' value that is not a Boolean text.
            Dim datosEmpresa As DataTable = WOLKV3.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)
            For Each fila As DataRow In datosEmpresa.Rows
                If Not IsDBNull(fila("atributo")) Then
                    Select Case fila("atributo")
                        Case "RecepcionAutomaticaDocumentosPorEmail"
                            RecepcionAutomaticaDocumentosPorEmail = Convert.ToBoolean(fila("valor"))
                        Case "RolAdminNOPuedeEditarHomologaciones"
                            RolAdminNOPuedeEditarHomologaciones = Convert.ToBoolean(fila("valor"))
                        Case "RolAdminPuedeEditarHomologaciones"
                            RolAdminPuedeEditarHomologaciones = Convert.ToBoolean(fila("valor"))
                        Case "RolAdminEditaHomologacionesPorLocalizacion"
                            RolAdminEditaHomologacionesPorLocalizacion = Convert.ToBoolean(fila("valor"))
                    End Select
                End If
            Next

            ' With automatic reception off, the tab is simply removed if present and nothing else
            ' is loaded.
            If RecepcionAutomaticaDocumentosPorEmail Then
                If Not listaPermitidos.Contains(UsuarioRol) AndAlso TabControl1.TabPages.ContainsKey("TabHomologacionProducto") Then
                    TabControl1.TabPages.RemoveByKey("TabHomologacionProducto")
                    Exit Sub
                End If

                ' If the tab had been removed earlier, it is reinserted at the end and the method
                ' exits, so on that call no controls are enabled and the grid is not filled.
                If TabControl1.TabPages.ContainsKey("TabHomologacionProducto") = False Then
                    TabControl1.TabPages.Insert(TabControl1.TabCount, tabHomologacion)
                    Exit Sub
                Else
                    TabHomologacionProducto.Enabled = True
                End If

                ' Editing controls start disabled and are enabled only for the role checks below.
                btnProcesarEdicionHomologacion.Enabled = False
                btnReplicarHomologacion.Enabled = False
                tbxCodProductoProveedor.Enabled = False
                tbxNombreProdProveedor.Enabled = False

                ' Editing is allowed for role "01", for role "02" when
                ' RolAdminPuedeEditarHomologaciones is set, or for role "02" when
                ' RolAdminEditaHomologacionesPorLocalizacion is set and the user's location equals
                ' the product's.
                If UsuarioRol = "01" Or (UsuarioRol = "02" And RolAdminPuedeEditarHomologaciones) Or (UsuarioRol = "02" And RolAdminEditaHomologacionesPorLocalizacion And UsuarioUbicacion = CBUbicacion.SelectedValue) Then
                    CargarLocalizacionesActivas(CBUbicacionProdHomologacion, True)
                    CBUbicacionProdHomologacion.SelectedValue = CBUbicacion.SelectedValue
                    CargarComboTipoIdentificacion(CBTipoIdentificacionHomologacion)

                    btnProcesarEdicionHomologacion.Enabled = True
                    btnReplicarHomologacion.Enabled = True
                    tbxCodProductoProveedor.Enabled = True
                    tbxNombreProdProveedor.Enabled = True
                End If

                Dim dsHomologacionesProd As New DataSet
                dsHomologacionesProd = WOLKV3.SelectProductosHomologacionPorProducto(id_cliente_ws, CBUbicacion.Text, txtcodigoPro.Text)
                ' The grid is bound only when homologations exist; with none, whatever the grid
                ' held before stays in place.
                If dsHomologacionesProd.Tables(0).Rows.Count > 0 Then
                    DGVProductosHomologados.DataSource = dsHomologacionesProd.Tables(0)
                End If
            Else
                ' Checked before removal so the method can run when the tab was already taken out.
                If TabControl1.TabPages.ContainsKey("TabHomologacionProducto") Then
                    TabControl1.TabPages.RemoveByKey("TabHomologacionProducto")
                End If
            End If

        Catch ex As TimeoutException
            ' The catch blocks cover the attribute lookup and the homologation query alike; on any
            ' of them the form is hidden and the client in WOLKV3 is aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WOLKV3.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            WOLKV3.Abort()
        End Try

    End Sub

End Class
