' Loads and saves company-wide settings through a WCF service client, along with two related tabs:
' copies of close-of-register emails and a grid of products. On Load, attribute/value rows from
' ObtenerDatosEmpresa set the form's controls. Categories are then loaded before the product grid,
' because the grid query reads the selected category. The processing menu reverses that mapping
' into one dictionary and sends it to GuardarDatosConfig, so load and save must agree on each key
' and its text format. Each service path catches the same three WCF exceptions, hides the form and
' aborts the client, while CheckedChanged handlers keep radio pairs and four role checkboxes
' mutually exclusive.
Imports System.ServiceModel

Partial Public Class frmConfiguracionesVarias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every setting into one dictionary and saves it with a single GuardarDatosConfig call,
    ''' passing client id, user and time zone. Each key here is read back by the Select Case in
    ''' frmConfiguracionesVarias_Load, so a new setting needs both sides changed, using the same
    ''' value format.
    ''' </summary>
    Private Sub ProcesarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarToolStripMenuItem.Click
        Dim WcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia

            ' Gives "C" when the C radio is checked and "UC" otherwise. The pair handlers keep
            ' exactly one radio checked, so only these two values are sent, and they are the two
            ' strings Load recognizes.
            Dim tipoAutorizacionCambioPrecio As Object = IIf(Me.rdbAutorizacionCambioPrecioC.Checked, "C", "UC")
            Dim tipoAutorizacionCreditoClientes As Object = IIf(Me.rdbAutorizacionCreditoC.Checked, "C", "UC")
            ' Starts at DEFAULT because unchecking a role checkbox can leave all four clear. In
            ' that case the saved role is still "DEFAULT".
            Dim rolpermitidoCambio As String = "DEFAULT"
            ' Stays NOMOSTRAR unless one of the two tested radios is checked, which covers the
            ' no-show radio without reading it.
            Dim modoMostrarExcesoConexiones As String = "NOMOSTRAR"

            If chbDefault.Checked Then
                rolpermitidoCambio = "DEFAULT"
            ElseIf chbDueno.Checked Then
                rolpermitidoCambio = "DUENO"
            ElseIf chbAdminDueno.Checked Then
                rolpermitidoCambio = "ADMINDUENO"
            ElseIf chbTodos.Checked Then
                rolpermitidoCambio = "TODOS"
            End If
            If rdbConexionesExcedidasMostrarPorEmpresa.Checked Then
                'Empresa
                modoMostrarExcesoConexiones = "POREMPRESA"
            ElseIf rdbConexionesExcedidasMostrarPorLocalizacion.Checked Then
                'Localizacion
                modoMostrarExcesoConexiones = "PORLOCALIZACION"
            End If

            Dim cambioPrecioSinImpuesto As String
            ' Checked.ToString gives "True" or "False", and VB converts that back to Boolean for
            ' the If, so this acts like testing Checked. These four settings are stored as
            ' "1"/"0", unlike the rest.
            If cbk_CambioPrecioSinImpuesto.Checked.ToString Then
                cambioPrecioSinImpuesto = "1"
            Else
                cambioPrecioSinImpuesto = "0"
            End If

            Dim precioFinalDescuentoIncluido As String
            If cbk_PrecioFinalDescuentoIncluido.Checked.ToString Then
                precioFinalDescuentoIncluido = "1"
            Else
                precioFinalDescuentoIncluido = "0"
            End If

            Dim leyendaConexionLenta As Object
            If cbk_leyendaConexionLenta.Checked.ToString Then
                leyendaConexionLenta = "1"
            Else
                leyendaConexionLenta = "0"
            End If

            Dim leyendaSinConexion As Object
            If cbk_leyendaSinConexion.Checked.ToString Then
                leyendaSinConexion = "1"
            Else
                leyendaSinConexion = "0"
            End If

            ' Most boolean settings travel as "True"/"False" text. Load parses those with
            ' Convert.ToBoolean and compares the four 1/0 settings against "1". Object and Boolean
            ' values are converted implicitly to String on insertion.
            Dim datos As New Dictionary(Of String, String) From {
                {"TipoAutorizacionCambioPrecioFactura", tipoAutorizacionCambioPrecio},
                {"SolicitarAutorizacionEliminarLineaFactura", Me.chbAutorizacionEliminarLineaFactura.Checked.ToString},
                {"CalculoAutomaticoDeclaracion", Me.chkCalculoDeclaracionAutomatico.Checked.ToString},
                {"GuardarClienteSinDireccion", Me.checkSinDireccion.Checked.ToString},
                {"GuardarClienteSinTelefono", Me.checkSinTelefono.Checked.ToString()},
                {"TipoAutorizacionCreditoClientes", tipoAutorizacionCreditoClientes},
                {"RolCambioCreditoCliente", rolpermitidoCambio},
                {"PermitirEnvioCorreosAlCerrarCaja", chkPermitirEnvioCorreosCierreCaja.Checked},
                {"ConexionesExcedidasModoListarConexiones", modoMostrarExcesoConexiones},
                {"ActivarTiendasWEB", cbk_activar_tiendas_web.Checked.ToString},
                {"HabilitarCambioPrecioFacturaClasica", chkHabilitarCambioPrecioFacturaClasica.Checked.ToString},
                {"HabilitarProcesoColaImpresion", chbxHabilitarProcesoColasImpresion.Checked.ToString},
                {"CambioPrecioSinImpuesto", cambioPrecioSinImpuesto},
                {"PrecioFinalDescuentoIncluido", precioFinalDescuentoIncluido},
                {"LeyendaFacturaResolucionConexionLenta", leyendaConexionLenta},
                {"LeyendaFacturaResolucionSinConexion", leyendaSinConexion}
            }
            Dim resultado As Boolean

            resultado = proxy.GuardarDatosConfig(datos, VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' A False result closes the form with nothing else changed. On success the virtual
            ' store inputs are cleared and that tab is rebuilt.
            If resultado = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else

                Me.txt_localizacion_virtual.Text = ""
                Me.txt_url_tienda.Text = ""
                Me.txt_clave_cliente_api.Text = ""
                Me.txt_clave_secreta_api.Text = ""
                Me.cbk_activ_tiendas_web.Checked = True
                Me.txt_localizacion_virtual.Enabled = True
                ' Reloads the store tab, then enables the store group box again to match
                ' cbk_activar_tiendas_web.
                CargarTabTiendasVirtuales()

                ActivarDesactivarOpcionesTiendasWeb()

                MsgBox("MENSAJE: Procesado Exitosamente")

            End If

        Catch tiempo As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Uses Abort rather than Close, because Close on a faulted WCF channel throws; the
            ' form is hidden first.
            WcfClient.Abort()
        Catch fault As FaultException
            ' This handler must stay above the CommunicationException one. FaultException derives
            ' from CommunicationException and would otherwise be caught by the more general block.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WcfClient.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WcfClient.Abort()
        End Try
    End Sub
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables the store group only while cbk_activar_tiendas_web is checked; Load applies the same
    ''' rule inline.
    ''' </summary>
    Private Sub ActivarDesactivarOpcionesTiendasWeb()

        If cbk_activar_tiendas_web.Checked = True Then
            Gb_tiendasWeb.Enabled = True
        Else
            Gb_tiendasWeb.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the C radio: checking this one clears C and unchecking it sets C, so one of the pair
    ''' is always checked. Setting the other radio raises that radio's handler, which writes the
    ''' value already present. CheckedChanged only fires on a real change, so the chain stops there.
    ''' </summary>
    Private Sub rdbAutorizacionCambioPrecioUyC_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAutorizacionCambioPrecioUyC.CheckedChanged
        If Me.rdbAutorizacionCambioPrecioUyC.Checked = True Then
            Me.rdbAutorizacionCambioPrecioC.Checked = False
        Else
            Me.rdbAutorizacionCambioPrecioC.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the handler above, with the two radios swapped.
    ''' </summary>
    Private Sub rdbAutorizacionCambioPrecioC_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAutorizacionCambioPrecioC.CheckedChanged
        If Me.rdbAutorizacionCambioPrecioC.Checked = True Then
            Me.rdbAutorizacionCambioPrecioUyC.Checked = False
        Else
            Me.rdbAutorizacionCambioPrecioUyC.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Works in order: set defaults, apply each stored attribute, derive enablement from the loaded
    ''' values, then load categories and products.
    ''' </summary>
    Private Sub frmConfiguracionesVarias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim WcfClient = FentabexToolsServiceClientInstance.Instancia
        Dim dt As DataTable = New DataTable()
        ' Set before the rows are read, so a missing or unrecognized
        ' ConexionesExcedidasModoListarConexiones value shows POREMPRESA, which a later save would
        ' then store.
        Me.rdbConexionesExcedidasMostrarPorEmpresa.Checked = True
        Me.gbconfigRedesSociales.Enabled = False
        cbkhabilitarCatalogoRedes.Checked = False
        ' Only the first table is read; each row pairs an "atributo" name with its "valor".
        dt = WcfClient.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables.Item(0)

        For Each dr As DataRow In dt.Rows
            ' Rows with a null attribute are skipped, and attribute names with no Case fall
            ' through with no effect.
            If Not IsDBNull(dr.Item("atributo")) Then
                Select Case dr.Item("atributo")
                    Case "TipoAutorizacionCambioPrecioFactura"
                        ' A value other than "UC" or "C" leaves the radio pair as it was.
                        If dr.Item("valor").ToString = "UC" Then
                            Me.rdbAutorizacionCambioPrecioUyC.Checked = True
                        End If
                        If dr.Item("valor").ToString = "C" Then
                            Me.rdbAutorizacionCambioPrecioC.Checked = True
                        End If
                    Case "SolicitarAutorizacionEliminarLineaFactura"
                        ' Convert.ToBoolean accepts "True"/"False" text in any letter case. Any
                        ' other text throws FormatException, which propagates out of Load.
                        Me.chbAutorizacionEliminarLineaFactura.Checked = Convert.ToBoolean(dr.Item("valor"))
                    Case "CalculoAutomaticoDeclaracion"
                        Me.chkCalculoDeclaracionAutomatico.Checked = Convert.ToBoolean(dr.Item("valor"))
                    Case "GuardarClienteSinDireccion"
                        Me.checkSinDireccion.Checked = Convert.ToBoolean(dr.Item("valor"))
                    Case "GuardarClienteSinTelefono"
                        Me.checkSinTelefono.Checked = Convert.ToBoolean(dr.Item("valor"))

                        'Nuevas lineas
                    Case "TipoAutorizacionCreditoClientes"
                        If dr.Item("valor").ToString = "UC" Then
                            Me.rdbAutorizacionCreditoUyC.Checked = True
                        End If
                        If dr.Item("valor").ToString = "C" Then
                            Me.rdbAutorizacionCreditoC.Checked = True
                        End If

                    Case "RolCambioCreditoCliente"
                        ' Setting one role checkbox clears the others through their handlers, so
                        ' if several rows carry this attribute, the last one wins.
                        If dr.Item("valor").ToString = "DEFAULT" Then
                            Me.chbDefault.Checked = True
                        End If
                        If dr.Item("valor").ToString = "DUENO" Then
                            Me.chbDueno.Checked = True
                        End If
                        If dr.Item("valor").ToString = "ADMINDUENO" Then
                            Me.chbAdminDueno.Checked = True
                        End If
                        If dr.Item("valor").ToString = "TODOS" Then
                            Me.chbTodos.Checked = True
                        End If
                    Case "PermitirEnvioCorreosAlCerrarCaja"
                        chkPermitirEnvioCorreosCierreCaja.Checked = Convert.ToBoolean(dr.Item("valor"))
                        ' Loads the email tab's data as soon as the permission is known; whether
                        ' the tab page is enabled is decided after the loop.
                        CargarTabCorreosCierreCaja()
                    Case "ConexionesExcedidasModoListarConexiones"
                        'POREMPRESA, PORLOCALIZACION, NOMOSTRAR
                        If dr.Item("valor").ToString = "POREMPRESA" Then
                            Me.rdbConexionesExcedidasMostrarPorEmpresa.Checked = True
                        End If
                        If dr.Item("valor").ToString = "PORLOCALIZACION" Then
                            Me.rdbConexionesExcedidasMostrarPorLocalizacion.Checked = True
                        End If
                        If dr.Item("valor").ToString = "NOMOSTRAR" Then
                            rdbNoMostrarConexionesActuales.Checked = True
                        End If
                    Case "ActivarTiendasWEB"
                        cbk_activar_tiendas_web.Checked = Convert.ToBoolean(dr.Item("valor"))
                        ' Can run here and again after the loop, so the store tab may load twice.
                        CargarTabTiendasVirtuales()
                    Case "HabilitarCambioPrecioFacturaClasica"
                        chkHabilitarCambioPrecioFacturaClasica.Checked = Convert.ToBoolean(dr.Item("valor"))
                    Case "HabilitarProcesoColaImpresion"
                        chbxHabilitarProcesoColasImpresion.Checked = Convert.ToBoolean(dr.Item("valor"))
                    Case "CambioPrecioSinImpuesto"
                        ' Any value other than "1", including "0" or empty, leaves the box
                        ' unchecked.
                        If dr.Item("valor").ToString = "1" Then
                            cbk_CambioPrecioSinImpuesto.Checked = True
                        Else
                            cbk_CambioPrecioSinImpuesto.Checked = False
                        End If
                    Case "PrecioFinalDescuentoIncluido"
                        If dr.Item("valor").ToString = "1" Then
                            cbk_PrecioFinalDescuentoIncluido.Checked = True
                        Else
                            cbk_PrecioFinalDescuentoIncluido.Checked = False
                        End If
                    Case "LeyendaFacturaResolucionConexionLenta"
                        If dr.Item("valor").ToString = "1" Then
                            cbk_leyendaConexionLenta.Checked = True
                        Else
                            cbk_leyendaConexionLenta.Checked = False
                        End If
                    Case "LeyendaFacturaResolucionSinConexion"
                        If dr.Item("valor").ToString = "1" Then
                            cbk_leyendaSinConexion.Checked = True
                        Else
                            cbk_leyendaSinConexion.Checked = False
                        End If

                End Select
            End If
        Next

        If cbk_activar_tiendas_web.Checked = True Then
            Gb_tiendasWeb.Enabled = True
        Else
            Gb_tiendasWeb.Enabled = False
        End If
        CargarTabTiendasVirtuales()
        If chkPermitirEnvioCorreosCierreCaja.Checked Then
            ' Enables the fourth tab page by index only when close-of-register emails are
            ' permitted.
            TabControl1.TabPages.Item(3).Enabled = True
        Else
            TabControl1.TabPages.Item(3).Enabled = False
        End If

        ' Price changes without tax disable the discount-included option. In this file the rule is
        ' applied only here, at load time.
        If cbk_CambioPrecioSinImpuesto.Checked Then
            cbk_PrecioFinalDescuentoIncluido.Enabled = False
        Else
            cbk_PrecioFinalDescuentoIncluido.Enabled = True
        End If
        ' Categories must be loaded before CargarProductosSinCabys, which reads
        ' CBCategorias.SelectedValue and converts it to text.
        CargarCategorias()
        chbxTodasCategorias.Checked = True
        CargarProductosSinCabys()

    End Sub

    ''' <summary>
    ''' Passes the selected category as text, which is empty while the blank row is selected,
    ''' together with filtrarConCabys. The grid binds the first table, and the label shows its row
    ''' count, implicitly converted to text.
    ''' </summary>
    Private Sub CargarProductosSinCabys()
        Dim respuesta As DataSet = FentabexToolsServiceClientInstance.Instancia.SelectProductosPVSinCabys(VariablesLocales.id_cliente_ws, Convert.ToString(CBCategorias.SelectedValue), filtrarConCabys)
        dgvProductosSinCabys.DataSource = respuesta.Tables.Item(0)
        lblCantidadActualizar.Text = respuesta.Tables.Item(0).Rows.Count
    End Sub

    ''' <summary>
    ''' Appends a blank Categoria row after the active categories and selects it. The combo
    ''' therefore starts with no category, and CargarProductosSinCabys receives "".
    ''' </summary>
    Public Sub CargarCategorias()
        Dim WcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim proxy = FentabexToolsServiceClientInstance.Instancia
            Dim dts As New DataSet
            dts = proxy.SelectListadoCategoriasActivas(VariablesLocales.id_cliente_ws, String.Empty)
            Dim dr As DataRow
            dr = dts.Tables(0).NewRow
            dr("Categoria") = ""
            dts.Tables(0).Rows.Add(dr)
            CBCategorias.DataSource = dts.Tables(0)
            CBCategorias.DisplayMember = "Categoria"
            CBCategorias.ValueMember = "Categoria"
            ' Selecting "" works because ValueMember is Categoria and the blank row was just
            ' added.
            CBCategorias.SelectedValue = ""

        Catch tiempo As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WcfClient.Abort()

        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WcfClient.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WcfClient.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Binds the grid to the first table of SelectCorreosCopiaCierreCaja, then refills the location
    ''' combo through Utils.
    ''' </summary>
    Private Sub CargarTabCorreosCierreCaja()
        Dim WcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim correos As DataTable = FentabexToolsServiceClientInstance.Instancia.SelectCorreosCopiaCierreCaja(VariablesLocales.id_cliente_ws, "").Tables(0)
            DGVCorreosCierreCaja.DataSource = correos

            Utils.CargarLocalizacionesActivas(CBUbicacionCorreoCierreCaja, True)
        Catch tiempo As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WcfClient.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WcfClient.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WcfClient.Abort()
        End Try
    End Sub

    Private Sub rdbAutorizacionCreditoUyC_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAutorizacionCreditoUyC.CheckedChanged
        If Me.rdbAutorizacionCreditoUyC.Checked = True Then
            Me.rdbAutorizacionCreditoC.Checked = False
        Else
            Me.rdbAutorizacionCreditoC.Checked = True
        End If
    End Sub

    Private Sub rdbAutorizacionCreditoC_CheckedChanged(sender As Object, e As EventArgs)
        If Me.rdbAutorizacionCreditoC.Checked = True Then
            Me.rdbAutorizacionCreditoUyC.Checked = False
        Else
            Me.rdbAutorizacionCreditoUyC.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The four checkboxes act as a single choice: checking any one clears the other three.
    ''' Unchecking clears nothing, so all four can end up empty, which the save treats as DEFAULT.
    ''' </summary>
    Private Sub chbDefault_CheckedChanged(sender As Object, e As EventArgs) Handles chbDefault.CheckedChanged
        If chbDefault.Checked = True Then
            chbDueno.Checked = False
            chbAdminDueno.Checked = False
            chbTodos.Checked = False

        End If
    End Sub

    Private Sub chbDueno_CheckedChanged(sender As Object, e As EventArgs) Handles chbDueno.CheckedChanged
        If chbDueno.Checked = True Then
            chbDefault.Checked = False
            chbAdminDueno.Checked = False
            chbTodos.Checked = False
        End If
    End Sub

    Private Sub chbAdminDueno_CheckedChanged(sender As Object, e As EventArgs) Handles chbAdminDueno.CheckedChanged
        If chbAdminDueno.Checked = True Then
            chbDefault.Checked = False
            chbDueno.Checked = False
            chbTodos.Checked = False
        End If
    End Sub

    Private Sub chbTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chbTodos.CheckedChanged
        If chbTodos.Checked = True Then
            chbDefault.Checked = False
            chbDueno.Checked = False
            chbAdminDueno.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs ValidacionesCorreosCierreCaja first and returns without calling the service if it
    ''' fails.
    ''' </summary>
    Private Sub btnProcesarCorreosCierreCaja_Click(sender As Object, e As EventArgs) Handles btnProcesarCorreosCierreCaja.Click
        Dim WcfClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If Not ValidacionesCorreosCierreCaja() Then Return
            Dim resultado As Boolean = FentabexToolsServiceClientInstance.Instancia.ProcesoCorreosCopiaCierreCaja(VariablesLocales.id_cliente_ws,
                Me.CBUbicacionCorreoCierreCaja.SelectedValue,
                Me.tbxCorreosCierreCaja.Text.Replace(" ", ""),
                IIf(chkCorreosCierreCajaActivo.Checked, "1", "0"),
                VariablesLocales.Usuario,
                VariablesLocales.ZonaHoraria)

            If resultado = False Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            Else
                MsgBox("MENSAJE: Procesado Exitosamente")
                ' After success the inputs are reset and the grid is reloaded, so the saved entry
                ' appears.
                tbxCorreosCierreCaja.Text = ""
                chkCorreosCierreCajaActivo.Checked = False
                CBUbicacionCorreoCierreCaja.SelectedValue = ""
                CargarTabCorreosCierreCaja()
            End If
        Catch tiempo As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            WcfClient.Abort()
        Catch fault As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            WcfClient.Abort()
        Catch comm As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            WcfClient.Abort()
        End Try
    End Sub
End Class
