' Looks up a product's price breakdown by code through a web-service client, shows it in labels,
' and repeats the totals in a second currency using an exchange rate fetched for the currency
' picked in the combo box. On load, the currency list is bound (from a shared cache when possible)
' and the rate for USD is fetched into txttipocambio. Each change to that rate's text recomputes
' the converted totals. Pressing Enter in the code box or the add button validates the code,
' fetches the prices and refreshes the conversion. Service timeouts, faults and communication
' errors show a message, hide the form and abort the client.
Imports System.Data.SqlClient
Imports System.IO
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports ValraVo.WSwolkPV
Imports System.Net

Public Class frmConsultaPrecios

#Region "Variables Globales"
    Dim vcedulaCliente As String = ""
    Dim vcedulaTipo As String = ""
    ''' <summary>
    ''' Filled from the product search dialog's selected location.
    ''' </summary>
    Dim vLocalizacion As String = ""
    ''' <summary>
    ''' Sent as the flag argument to ProcesoFacturasPV by CargarEncabezadoFactura.
    ''' </summary>
    Dim vindFactNueva As String = "N"
    Dim validacion As Boolean = True
    Dim RspuestaValidacion As String = ""

    ''' <summary>
    ''' Result of ValidarCamposProducto, read by btn_agregarPro_Click; RspuestaValidacionPro holds
    ''' the message to show when it is False.
    ''' </summary>
    Dim validacionPro As Boolean = True
    Dim RspuestaValidacionPro As String = ""
    Dim PagoguardadoP As Boolean = False
    Dim montoPendienteNuevo As Decimal = 0

    Dim TextToPrint As String
    Dim vLimiteAfiliado As Decimal = 0
    Dim vSaldoAfiliado As Decimal = 0
    Dim vDiasAfiliado As Short = 0
    Dim vAfiliado As Boolean = False
    Dim vCodigoAfiliado As String = String.Empty
    Dim vCorreoCliente As String = String.Empty
#End Region

#Region "Metodos y Funciones"
    Private Function validarCajaUsuario() As String
        'ID_USUARIO | CONSECUTIVO | FECHA_APERTURA | EMPRESA_ID | SUCURSAL_ID | TERMINAL_ID | UBICACION_ID | FECHAVENTAS | ESTADO
        Dim Resp_caja As String
        ' Taken before the Try so the Catch blocks can still reach a client and call Abort on it
        ' after a failed call.
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim vds_caja As New DataSet
            vds_caja = ws.ValidarCajaUsuario(VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            ' The answer is the "respuestacaja" column of the first row of the first table
            ' returned; an empty result set makes this line throw IndexOutOfRangeException, which
            ' none of the Catch blocks handle.
            Resp_caja = vds_caja.Tables(0).Rows(0)("respuestacaja").ToString
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
        Return Resp_caja
    End Function

    Private Sub ValidarCamposProducto()
        ' Both fields are reset on every call so a previous failure does not linger; a code made
        ' only of spaces counts as empty because of Trim.
        validacionPro = True
        RspuestaValidacionPro = ""
        If (Trim(txtcodpro.Text) = "") Then
            validacionPro = False
            RspuestaValidacionPro = "Seleccionar un Código de Producto"
        End If
    End Sub

    Private Sub traertarifastotales()
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_forma As New DataSet
            ' Prices come from the service for the typed code at the user's location, as a DataSet
            ' whose first row holds every figure shown.
            Ds_forma = ws.SelectConsultaPrecios(VariablesLocales.id_cliente_ws, txtcodpro.Text, VariablesLocales.UsuarioUbicacion)

            ' "Table" is the default name a DataAdapter gives the first result table, so this
            ' checks the same table read below through index 0. When no row comes back the method
            ' stops, and the labels keep the previous product's values.
            If Ds_forma.Tables("Table").Rows.Count() = 0 Then
                MsgBox("El Producto No Existe")
                txtcodpro.Focus()
                Exit Sub
            End If

            lblcodpro.Text = Ds_forma.Tables(0).Rows(0)("CodProducto").ToString
            lblnomPro.Text = Ds_forma.Tables(0).Rows(0)("Producto").ToString
            ' Values are copied as the service's strings; CargarTotalesOtrasMonedas later parses
            ' them with CDec, so they must be numeric in the current culture.
            lblsubtotal1.Text = Ds_forma.Tables(0).Rows(0)("SUBTOTAL").ToString
            lbldescuentos.Text = Ds_forma.Tables(0).Rows(0)("MONDESCUENTO").ToString
            lblsubtotal2.Text = Ds_forma.Tables(0).Rows(0)("SUBTOTALDESC").ToString
            lblimpuestos.Text = Ds_forma.Tables(0).Rows(0)("MONIMPUESTO").ToString
            lbltotaltotal.Text = Ds_forma.Tables(0).Rows(0)("TOTALFINAL").ToString

            'Carga los Totales en otras monedas
            CargarTotalesOtrasMonedas()

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
    End Sub

    Public Sub CargarMonedas()
        ' The currency list is fetched only once and kept in VariablesLocales.Monedas; later
        ' calls, from this or other forms, bind the cached first table instead.
        If VariablesLocales.Monedas.Tables.Count = 0 Then
            Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
            Try
                Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
                Dim Ds_forma As New DataSet
                Ds_forma = ws.SelectMonedas
                VariablesLocales.Monedas = Ds_forma
                ' DataSource is set before DisplayMember and ValueMember, so SelectedValue yields
                ' id_moneda codes such as "USD", which the conversion code compares with
                ' MonedaGlobal.
                txtmondeda.DataSource = Ds_forma.Tables(0)
                txtmondeda.DisplayMember = "nombre_moneda"
                txtmondeda.ValueMember = "id_moneda"
            Catch ex As TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                ws_a.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                ws_a.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                ws_a.Abort()
            End Try
        Else
            txtmondeda.DataSource = VariablesLocales.Monedas.Tables(0)
            txtmondeda.DisplayMember = "nombre_moneda"
            txtmondeda.ValueMember = "id_moneda"
        End If
    End Sub

    Public Sub CargarEncabezadoFactura()
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim vind_resul As Integer
            ' Calls the invoice process with zero or empty values for most arguments, passing only
            ' the user's branch, terminal, location, time zone, user name and vindFactNueva.
            vind_resul = FentabexToolsServiceClientInstance.Instancia.ProcesoFacturasPV(VariablesLocales.id_cliente_ws, 0, CStr(0), "", "", VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, "", "", 0, "", "", 0D, "", vindFactNueva, Nothing, Nothing, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
            ' A negative result is treated as an error and closes the form; zero or a positive
            ' value reports success.
            If vind_resul < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
    End Sub

    Private Sub traertarifasTipoCambio()
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_forma As New DataSet

            ' Skips the lookup when no currencies are bound. If the service returns no rate row,
            ' txttipocambio keeps its previous text and the converted totals are not recomputed.
            If (Not txtmondeda.Items.Count = 0) Then
                Dim codigoMoneda As String = CStr(txtmondeda.SelectedValue)
                Ds_forma = ws.SelecttarifasTipoCambio(VariablesLocales.id_cliente_ws, codigoMoneda.ToString)
                If Ds_forma.Tables(0).Rows.Count > 0 Then
                    ' Writing the rate raises txttipocambio_TextChanged, but only when the text
                    ' actually changes; that is what refreshes the converted totals.
                    txttipocambio.Text = Ds_forma.Tables(0).Rows(0)("tarifa").ToString
                End If
            End If

        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
    End Sub

    Public Sub CargarProductos(id_cliente_ws As Integer, txtnunfac As Integer)
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim Ds_ventas_formas As New DataSet
            ' Passes the caller's client id rather than VariablesLocales.id_cliente_ws, together
            ' with the user's location and the given number.
            Ds_ventas_formas = ws.SelectProductosFacturaUbicaGrid(id_cliente_ws, VariablesLocales.UsuarioUbicacion, txtnunfac)
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
    End Sub
#End Region

#Region "Botones Toolbar"
    Private Sub frmFacturaVenta_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim logoempresa As String = VariablesLocales.logoEmpresaCliente
        Dim descargaLogo As New WebClient()
        ' An empty logo setting leaves the picture box unchanged; otherwise the image is
        ' downloaded synchronously, blocking the load until it arrives.
        If logoempresa <> "" Then
            Dim Logopasar As Bitmap
            Dim byteimagen As Byte() = descargaLogo.DownloadData(logoempresa)
            Logopasar = CType(Image.FromStream(New MemoryStream(byteimagen)), Bitmap)
            logoempresaclientes.Image = Logopasar
        End If
        txtubicacion.Text = VariablesLocales.UsuarioUbicacion
        CargarMonedas()
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which fires only
        ' for user choices, so the handler is invoked by hand to fetch the USD rate.
        txtmondeda.SelectedValue = "USD"

        txtmondeda_SelectionChangeCommitted(sender, e)
        txtcodpro.Focus()
        txtcodpro.Focus()
        txtcodpro.Focus()
    End Sub

    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        Dim frmcons As New frmBusquedaProduFactUbica
        ' ShowDialog blocks until the search form closes, so its valuePro and valueLocali are read
        ' only after the user has finished there.
        frmcons.ShowDialog()
        txtcodpro.Text = frmcons.valuePro
        vLocalizacion = frmcons.valueLocali
        txtcodpro.Focus()
    End Sub

    Private Sub frmFacturaVenta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click
        Dim ws_a As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia()
        Try
            Dim ws As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            ValidarCamposProducto()
            If (Not validacionPro) Then
                MsgBox(RspuestaValidacionPro)
            Else
                ' On an unknown code traertarifastotales shows its message and returns early, yet
                ' the code box is still cleared below, so in every case the user retypes from an
                ' empty box.
                traertarifastotales()

                txtcodpro.Text = ""
                txtcodpro.Enabled = True
                txtcodpro.Focus()
            End If
        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ws_a.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            ws_a.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            ws_a.Abort()
        End Try
    End Sub

    Private Sub frmFacturaVenta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            ' F1 opens the product search; F9 and Escape both go through the confirmation in
            ' CerrarConsultaPrecios.
            Case Keys.F1
                btn_buscar_Click(sender, e)

            Case Keys.F9
                CerrarConsultaPrecios()

            Case Keys.Escape
                CerrarConsultaPrecios()

        End Select
    End Sub

    Private Sub CerrarConsultaPrecios()
        If MessageBox.Show("Desea Cerrar la Pantalla de Consulta de Precios?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Sets the shared authoriser role to "03" before disposing, and btncerrarfac_Click
            ' does the same.
            VariablesLocales.UsuarioRolAutorizador = "03"
            Me.Dispose()
        End If
    End Sub

#End Region

#Region "Cambiar Montos de Facturacion segun Moneda y Tipo de Cambio"
    Private Sub txtmondeda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtmondeda.SelectionChangeCommitted
        traertarifasTipoCambio()
    End Sub

    Private Sub txttipocambio_TextChanged(sender As Object, e As EventArgs) Handles txttipocambio.TextChanged
        CargarTotalesOtrasMonedas()
    End Sub

    Public Sub CargarTotalesOtrasMonedas()
        ' A plain string comparison: only the exact text "1.00" hides the converted totals, while
        ' "1" or "1.0000" still show them, converting at a rate of one.
        If txttipocambio.Text = "1.00" Then
            gbtotalesmonedext.Visible = False
            Exit Sub
        End If

        'Revisa que tengan que convertir en Dolares
        If VariablesLocales.MonedaLocal <> VariablesLocales.MonedaGlobal Then

            Label26.Text = VariablesLocales.MonedaGlobal
            Label35.Text = VariablesLocales.MonedaGlobal
            Label36.Text = VariablesLocales.MonedaGlobal
            Label37.Text = VariablesLocales.MonedaGlobal
            Label38.Text = VariablesLocales.MonedaGlobal

            ' Empty labels, as on the first load before any product is fetched, become "0" so the
            ' CDec calls below do not throw on an empty string.
            If (lblsubtotal1.Text = "") Then
                lblsubtotal1.Text = "0"
            End If

            If (lbldescuentos.Text = "") Then
                lbldescuentos.Text = "0"
            End If

            If (lblimpuestos.Text = "") Then
                lblimpuestos.Text = "0"
            End If

            If (lblsubtotal2.Text = "") Then
                lblsubtotal2.Text = "0"
            End If

            If (lbltotaltotal.Text = "") Then
                lbltotaltotal.Text = "0"
            End If

            Dim vMonedaCambio As String

            ' Names the other side of the conversion. Picking the global currency shows the local
            ' code, and any other pick shows the picked code.
            If txtmondeda.SelectedValue = VariablesLocales.MonedaGlobal Then
                vMonedaCambio = VariablesLocales.MonedaLocal
            Else
                vMonedaCambio = txtmondeda.SelectedValue.ToString
            End If

            gbtotalesmonedext.Visible = True
            lblmonedaExtrangera.Text = vMonedaCambio
            lblmonedaExtrangera1.Text = vMonedaCambio
            lblmonedaExtrangera5.Text = vMonedaCambio
            lblmonedaExtrangera3.Text = vMonedaCambio
            lblmonedaExtrangera4.Text = vMonedaCambio

            ' Multiplication branch, e.g. a subtotal of 10 with a rate of 540 shows 5,400.00. "N2"
            ' rounds to two decimals with group separators of the current culture.
            lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) * CDec(txttipocambio.Text)).ToString("N2")
            lbldescuentosOM.Text = (CDec(lbldescuentos.Text) * CDec(txttipocambio.Text)).ToString("N2")
            lblimpuestosOM.Text = (CDec(lblimpuestos.Text) * CDec(txttipocambio.Text)).ToString("N2")
            lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) * CDec(txttipocambio.Text)).ToString("N2")
            lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) * CDec(txttipocambio.Text)).ToString("N2")
            Exit Sub
        End If

        'CAMBIOS PARA COLONES********************************
        If (lblsubtotal1.Text = "") Then
            lblsubtotal1.Text = "0"
        End If

        If (lbldescuentos.Text = "") Then
            lbldescuentos.Text = "0"
        End If

        If (lblimpuestos.Text = "") Then
            lblimpuestos.Text = "0"
        End If

        If (lblsubtotal2.Text = "") Then
            lblsubtotal2.Text = "0"
        End If

        If (lbltotaltotal.Text = "") Then
            lbltotaltotal.Text = "0"
        End If

        ' Division branch, reached when the local and global currencies are the same; the selected
        ' currency code labels every converted amount.
        gbtotalesmonedext.Visible = True
        lblmonedaExtrangera.Text = txtmondeda.SelectedValue.ToString
        lblmonedaExtrangera1.Text = txtmondeda.SelectedValue.ToString
        lblmonedaExtrangera5.Text = txtmondeda.SelectedValue.ToString
        lblmonedaExtrangera3.Text = txtmondeda.SelectedValue.ToString
        lblmonedaExtrangera4.Text = txtmondeda.SelectedValue.ToString

        ' e.g. a subtotal of 5400 with a rate of 540 shows 10.00. An empty or non-numeric rate
        ' makes CDec throw, and a rate of 0 raises DivideByZeroException.
        lblsubtotal1OM.Text = (CDec(lblsubtotal1.Text) / CDec(txttipocambio.Text)).ToString("N2")
        lbldescuentosOM.Text = (CDec(lbldescuentos.Text) / CDec(txttipocambio.Text)).ToString("N2")
        lblimpuestosOM.Text = (CDec(lblimpuestos.Text) / CDec(txttipocambio.Text)).ToString("N2")
        lblsubtotal2OM.Text = (CDec(lblsubtotal2.Text) / CDec(txttipocambio.Text)).ToString("N2")
        lbltotaltotalOM.Text = (CDec(lbltotaltotal.Text) / CDec(txttipocambio.Text)).ToString("N2")

    End Sub
#End Region

#Region "Cerrar Facts"
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' The character code of Enter (13) equals Keys.Enter, so pressing Enter in the code box
        ' runs the same path as the add button.
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    Private Sub btncerrarfac_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        ' Asks the same confirmation as CerrarConsultaPrecios, so the toolbar button behaves like
        ' F9 and Escape.
        If MessageBox.Show("Desea Cerrar la Pantalla de Consulta de Precios?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' This must match the value set in CerrarConsultaPrecios.
            VariablesLocales.UsuarioRolAutorizador = "03"
            Me.Dispose()
        End If
    End Sub
#End Region

End Class
