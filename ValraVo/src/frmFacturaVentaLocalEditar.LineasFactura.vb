' Handles the product lines of a sales invoice form: on load it checks the user's cash-register
' state and the company data before any line can be entered, and disposes the form if either check
' fails. Lines are added from a typed code, the search dialog or a 12-character variable code, and
' removed after a grid row is picked, both through the local data-access object. Each successful
' add or remove recalculates the totals and reloads the grid through CargarProductos. Function
' keys route to the form's other invoice actions, and service errors hide the form and abort the
' service client.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports AccesoLocalDB
Imports System.Configuration
Imports System.Drawing.Printing
Imports System.Management
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Security.Cryptography
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI
Imports System.ServiceModel
Partial Public Class frmFacturaVentaLocalEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebinds the grid to the current lines of invoice txtnunfac, read from the local store for
    ''' this client and the user's location. Called after every successful add or remove so the grid
    ''' always mirrors the stored invoice.
    ''' </summary>
    Public Sub CargarProductos(ByVal id_cliente_ws As Integer, txtnunfac As Integer)
        'Cargar  los datos al Datagrid 

        Dim servicioFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' Only timeout, fault and communication exceptions are caught here; any other exception
        ' propagates to the caller.
        Try
            Dim dt_ProductosPVFactura As DataSet
            Dim acceso As New AccesoLocalDB.FentabexToolsServiceLocal()
            dt_ProductosPVFactura = New DataSet
            ' The grid shows the first table of the returned set, so column positions and names
            ' used elsewhere (cells 1, 3, 4, 11, 12 in DGVFACTURA_CellContentClick) follow the
            ' column order this query returns.
            dt_ProductosPVFactura = acceso.SelectProductosFacturaUbicaGrid(id_cliente_ws, UsuarioUbicacion, txtnunfac)
            DGVFACTURA.DataSource = dt_ProductosPVFactura.Tables(0)
            ' In the price-without-tax mode the three discount and entered-price columns are
            ' hidden; the result set must contain columns with exactly these names.
            If CambioPrecioSinImpuesto = "1" Then
                DGVFACTURA.Columns("Descuento Producto").Visible = False
                DGVFACTURA.Columns("Descuento Factura").Visible = False
                DGVFACTURA.Columns("Precio Ingresado").Visible = False
            End If
            DGVFACTURA.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGVFACTURA.RowsDefaultCellStyle.BackColor = Color.Lavender   'color unicolor
            DGVFACTURA.AlternatingRowsDefaultCellStyle.BackColor = colorDGSEG 'color segun fila numero 1 y 3 segun metodo setting   ****COLOR PODRIA IR EN BASE DE DATOS ******

        Catch timeOutEx As TimeoutException
            ' Each handler shows a message, hides the form and aborts the service client obtained
            ' at the top of the method; the same pattern repeats in btn_agregarPro_Click and
            ' btn_quitarPro_Click.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            servicioFentabex.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            servicioFentabex.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            servicioFentabex.Abort()
        End Try

    End Sub

    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers the form's button logger as an application-wide message filter before anything
        ' else runs.
        Application.AddMessageFilter(_ButtonLogger)
        Utils.CentrarFormulario(Me)


        Dim servicioFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim estadoCaja As String = ""
        ' Nothing means the register state could not be determined, so the form is discarded
        ' without showing.
        estadoCaja = validarCajaUsuario()
        If estadoCaja Is Nothing Then
            Me.Dispose()
            Exit Sub
        End If

        ' A daily closing state offers the closing dialog, but the invoice form is disposed
        ' whether or not the user accepts.
        If estadoCaja = "CIERRE DIARIO" Then
            Dim msjCaja = MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo)
            If msjCaja = MsgBoxResult.Yes Then
                Dim ABRIRCAJA As New frmCierreCajaUsuario
                ABRIRCAJA.ShowDialog()
            End If
            Me.Dispose()
            Exit Sub
        ElseIf estadoCaja = "CERRADA" Then
            MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
            Dim ABRIRCAJA As New frmAperturaCaja
            ABRIRCAJA.ShowDialog()
            Me.Dispose()
        Else
            ' An empty string from the service means the company data is complete; any other text
            ' lists the missing data and is shown to the user.
            Dim msjValidarDatosEmpresa = servicioFentabex.ValidarDatosEmpresa(id_cliente_ws)

            ' The simplified regime without tax-authority submission may invoice even with
            ' incomplete company data. Printing, emailing, sending, ticket and remove buttons
            ' start disabled, so a new invoice can only receive lines at first.
            If msjValidarDatosEmpresa = String.Empty Or UsuarioRegimen = "SimplificadoSinHacienda" Then
                txtplazocredito.Enabled = False
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                btnTicketHacienda.Enabled = False
                btn_quitarPro.Enabled = False
                txtcodpro.Select()
            Else

                MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                       msjValidarDatosEmpresa & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
                Me.Dispose()
            End If

            txtcodpro.Select()

        End If
        txtcodpro.Select()
    End Sub

    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress
        ' Enter adds the line and returns focus to the code box, then still falls through the
        ' checks below, where code 13 ends in the final Else and is swallowed.
        If Asc(e.KeyChar) = 13 Then

            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        Dim KeyAscii As Int16 = Convert.ToInt16(e.KeyChar)
        ' Backspace is always allowed, even when the decimal limit below would block other keys.
        If KeyAscii = 8 Then
            e.Handled = False
            Return
        End If

        Dim DotPresent As Boolean = False
        Dim IntAsc As Integer = 0

        ' Counts characters from the dot onward, the dot included; once three have been counted,
        ' every further key is blocked, which limits the quantity to three decimals.
        For intCount As Integer = 0 To Me.txtCantidad.Text.Length - 1
            If txtCantidad.Text(intCount) = "."c Then
                DotPresent = True
            End If

            If DotPresent Then
                ' Increment returns the new count and Min picks the count before the increment.
                ' For "1.234" the dot and the digits 2 and 3 yield 0, 1 and 2, and the digit 4
                ' yields 3, so the keystroke is rejected. The caret position is not considered.
                If Math.Min(System.Threading.Interlocked.Increment(IntAsc), IntAsc - 1) >= 3 Then
                    e.Handled = True
                    Return
                End If
            End If
        Next

        ' Digits 48 to 57 pass; a dot (46) passes only if none is present yet; every other key,
        ' including minus and letters, is rejected.
        If KeyAscii >= 48 Then
            If KeyAscii <= 57 Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        ElseIf KeyAscii = 46 Then
            e.Handled = DotPresent
        Else

            e.Handled = True
        End If
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        Dim obj As New frmBusquedaProduFactLocal
        obj.precioVentaDefault = ObtenerPrecioVentaDefault()
        obj.ShowDialog()
        ' Runs whatever the dialog returned, so closing the search without choosing still pushes
        ' the dialog's current values into the entry fields.
        BuscarProdutoCallback(obj.valuePro, obj.valueLocali, obj.valpreciosinim)
    End Sub

    Private Sub BuscarProdutoCallback(ByVal codigoProducto As String, ByVal localizacionProducto As String, ByVal precioVenta As Decimal)
        txtcodpro.Text = codigoProducto
        ' vLocalizacion keeps the chosen product's location for later use by the form.
        vLocalizacion = localizacionProducto
        ' The decimal price is converted implicitly to text with the current culture's format.
        txtprecio.Text = precioVenta
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True
        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub


    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim MsgEliminarOP As New DialogResult
        MsgEliminarOP = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If MsgEliminarOP = DialogResult.Yes Then
            Me.Dispose()
        End If
        If MsgEliminarOP = DialogResult.No Then

            e.Cancel = True
        End If
    End Sub

    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted

        ' Value "02" enables the credit term; any other condition disables it, forces term "0" and
        ' reloads the term combo.
        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"

            CargarComboPlazoCredito(txtplazocredito)

        End If


    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim servicioFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim resp_ProcesoPVFactura As String
            Dim acceso As New AccesoLocalDB.FentabexToolsServiceLocal()
            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, which are read
            ' immediately afterwards.
            ValidarCamposProducto()

            If validacionPro = False Then
                MsgBox(RspuestaValidacionPro)
                ' A failed validation also resets the discount box to "0".
                txtdesccompra.Text = "0"
            Else

                Dim tipoCambio As String
                ' Sends "1" when the exonerate-tax box is checked and "0" otherwise.
                If cbk_exonerarimp.CheckState = 0 Then
                    tipoCambio = "0"
                Else
                    tipoCambio = "1"
                End If

                ' An empty price or a lone dot becomes "0" so CDec below receives a number.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = "0"
                End If

                ' With the variable-code box checked, the scanned code must be exactly 12
                ' characters after trimming, else nothing is saved.
                If ck_sinCovar.Checked Then
                    'Si el codigo del producto es variable despues de hacer la validación
                    If Len(Trim(txtcodpro.Text)) = 12 Then

                        ' Characters 0-5 are the product code, 6-7 the integer quantity and 8-10
                        ' its decimals; the twelfth character is not used. "001234015250" gives
                        ' code "1234" and quantity "1.525"; an integer part of "00" leaves ".525".
                        Dim codigoOriginal As String = txtcodpro.Text
                        Dim codigoProducto As String = codigoOriginal.Substring(0, 6)
                        Dim cantidad1 As String = codigoOriginal.Substring(6, 2) 'Entero
                        Dim cantidad2 As String = codigoOriginal.Substring(8, 3) 'Decimal

                        Dim cantidad = cantidad1 + "." + cantidad2
                        txtcodpro.Text = codigoProducto.TrimStart("0"c)
                        txtCantidad.Text = cantidad.TrimStart("0"c)

                    Else
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        Exit Sub
                    End If
                End If

                ' Saves the line in the local store; the entered price is sent twice, in the third
                ' numeric position and as the last argument. Any reply other than "EXITO" is shown
                ' as the error message.
                resp_ProcesoPVFactura = acceso.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion,
                                        CDec(txtCantidad.Text), CDec(txtdesccompra.Text), CDec(txtprecio.Text), tipoCambio, exoneracionImpuestoActivo,
                                        codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion,
                                            fechaEmisionExoneracion, precioVentaDefault, CambioPrecioSinImpuesto, Usuario, ZonaHoraria, CDec(txtprecio.Text))

                If resp_ProcesoPVFactura.ToString = "EXITO" Then
                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False

                    ' Totals are recalculated before the grid is reloaded, and the fields return
                    ' to add mode.
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True
                    CargarProductos(id_cliente_ws, CInt(txtDocu.Text))
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" & resp_ProcesoPVFactura.ToString)
                End If
            End If


        Catch timeOutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            servicioFentabex.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            servicioFentabex.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            servicioFentabex.Abort()
        End Try
    End Sub

    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' These keys reach the form while a child control has focus only if the form's KeyPreview
        ' is set.
        Select Case e.KeyCode
            Case Keys.F1 : btn_buscar_Click(sender, e)
            Case Keys.F2 : txtbuscarClientes_Click(sender, e)
            Case Keys.F3 : btnEmitir_Click(sender, e)
            Case Keys.F4 : btnTicketHacienda_Click(sender, e)
            Case Keys.F5 : btEnviarHacienda_Click(sender, e)
            Case Keys.F6 : btnImprimir_Click(sender, e)
            Case Keys.F7 : btnenviaremail_Click(sender, e)
            Case Keys.F8 : btn_pantallanueva_Click(sender, e)
            Case Keys.F9 : eventoCerrarFacctura()
            Case Keys.F10 : btn_cambioprecio_Click(sender, e)
            Case Keys.F11 : btn_newcliente_Click(sender, e)
            Case Keys.F12 : btnAfiliados_Click(sender, e)

            ' Escape leaves the removal mode set by a grid click and returns to adding lines
            ' without clearing the fields.
            Case Keys.Escape
                txtcodpro.Enabled = True
                txtCantidad.Enabled = True
                btn_agregarPro.Enabled = True
                btn_quitarPro.Enabled = False
                txtcodpro.Focus()
        End Select

        ' Alt+P requests the weight for the current line.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' F9 path: asks for confirmation and disposes the form only on Yes; No leaves it open.
    ''' </summary>
    Private Sub eventoCerrarFacctura()
        Dim MsgEliminarOP As New DialogResult
        MsgEliminarOP = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", _
                                          MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If MsgEliminarOP = DialogResult.Yes Then
            Me.Dispose()
        End If
    End Sub

    Private Sub btn_quitarPro_Click(sender As Object, e As EventArgs) Handles btn_quitarPro.Click

        Dim servicioFentabex As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        ' Both variables take the same shared instance; the catch handlers abort it through
        ' servicioFentabex.
        Dim servicioFentabexCentral As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim acceso As New AccesoLocalDB.FentabexToolsServiceLocal()


        Try

            Dim resp_ProcesoPVFactura As String

            Dim dt_empresa As New DataTable
            Dim solicitarAutorizacionEliminar As Boolean = False


            ' Scans the company's attribute rows; rows with a null attribute are skipped, and if
            ' the delete-authorization attribute appears more than once, the last row wins. Its
            ' value must be convertible to Boolean or the exception escapes the handlers below.
            dt_empresa = servicioFentabexCentral.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)


            For Each row As DataRow In dt_empresa.Rows

                If Not IsDBNull(row.Item("atributo")) Then

                    If row.Item("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                        solicitarAutorizacionEliminar = Convert.ToBoolean(row.Item("valor"))
                    End If
                End If
            Next

            ' Only role "03", and only when the company attribute is enabled, must pass through
            ' authorization. Everyone else deletes from the local store in the Else branch.
            If solicitarAutorizacionEliminar And UsuarioRol = "03" Then
                ' Opens the authorization request; the result is judged only by the role the
                ' authorizer left in UsuarioRolAutorizador.
                SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

                ' An authorizer who is also role "03" cannot approve, so the line is kept.
                If UsuarioRolAutorizador = "03" Then

                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    Exit Sub
                End If


                ValidarCamposProducto()

                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    ' Deletes using the code and quantity copied from the grid row by
                    ' DGVFACTURA_CellContentClick; both branches run this same deletion and
                    ' refresh.
                    resp_ProcesoPVFactura = acceso.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion,
                                        CDec(txtCantidad.Text), Usuario, ZonaHoraria)

                    If resp_ProcesoPVFactura.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False

                        traertarifastotales()

                        CargarProductos(id_cliente_ws, CInt(txtDocu.Text))
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & resp_ProcesoPVFactura.ToString)
                    End If
                End If
            Else
                ValidarCamposProducto()

                If validacionPro = False Then
                    MsgBox(RspuestaValidacionPro)
                Else
                    resp_ProcesoPVFactura = acceso.EliminarLineaFacturaPV(id_cliente_ws, CInt(txtDocu.Text), txtcodpro.Text, UsuarioUbicacion,
                                        CDec(txtCantidad.Text), Usuario, ZonaHoraria)

                    If resp_ProcesoPVFactura.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""
                        txtprecio.Text = ""
                        cbk_exonerarimp.Checked = False

                        traertarifastotales()

                        CargarProductos(id_cliente_ws, CInt(txtDocu.Text))
                        btn_quitarPro.Enabled = False
                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & resp_ProcesoPVFactura.ToString)
                    End If
                End If
            End If

        Catch timeOutEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            Me.Hide()
            servicioFentabex.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            Me.Hide()
            servicioFentabex.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : " & "commProblem")
            Me.Hide()
            servicioFentabex.Abort()
        End Try
    End Sub

    Private Sub DGVFACTURA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVFACTURA.CellContentClick

        ' Selecting a row switches the form into removal mode: code and quantity are locked so the
        ' values sent to EliminarLineaFacturaPV match the row.
        txtcodpro.Enabled = False
        txtCantidad.Enabled = False
        btn_quitarPro.Enabled = True
        btn_agregarPro.Enabled = False

        ' Uses the grid's current cell rather than the event arguments to pick the row.
        Dim RowIndex As Integer = DGVFACTURA.CurrentCell.RowIndex
        Dim Row As DataGridViewRow = DGVFACTURA.Rows(RowIndex)

        txtcodpro.Text = Row.Cells(1).Value
        txtCantidad.Text = Row.Cells(3).Value
        Dim descuentoClienteFijo As Decimal = 0
        If Not desc_fijo_cliente = "" Then
            ' desc_fijo_cliente must be a number string, otherwise this conversion throws.
            descuentoClienteFijo = desc_fijo_cliente
        End If

        ' The line's discount minus the client's fixed discount is shown, so only the extra part
        ' appears: a cell value of 15 with a fixed discount of 5 shows 10.
        Dim descuento As Decimal = Row.Cells(11).Value - descuentoClienteFijo

        Dim precio As Decimal
        ' The price comes from column 4 in price-without-tax mode and from column 12 otherwise.
        If CambioPrecioSinImpuesto = "1" Then
            precio = CDec(Row.Cells(4).Value)
        Else
            precio = CDec(Row.Cells(12).Value)
        End If

        ' A discount of zero or less shows 0.
        If descuento > 0 Then
            txtdesccompra.Text = descuento.ToString
        Else
            txtdesccompra.Text = "0"
        End If


        ' With tax exoneration active the price box is left empty instead of showing the row's
        ' price.
        If exoneracionImpuestoActivo Then
            txtprecio.Text = ""
        Else
            txtprecio.Text = precio
        End If


    End Sub

End Class
