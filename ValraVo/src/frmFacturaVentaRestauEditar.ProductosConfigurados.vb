' Keeps an invoice's lines in step with the order records that the web service stores for the same
' document, and fills the touch screen's quick-product buttons and printer settings from a
' configuration DataSet. SaveDetallesFacturaCache reads the invoice lines and the stored orders
' for txtDocu. For each line it then creates an order, rebuilds the pending quantities, or sends
' the stored values back, always through ProcesoPedidoFactura. cargarProductosConfigurados loads
' its configuration once into VariablesLocales.ProductosConfigFacturaTactil and reuses it on every
' later call. The quick buttons only write a product code into txtcodpro, and
' SaveDetallesFacturaCache compares that same box with each line to choose which line takes the
' screen's notes and take-away choice.
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net.Mail
Imports ValraVo.WSwolkPV

Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each invoice line is checked against the first stored order with the same product code. With
    ''' no match, a new order is created. A match whose state is EE is left alone, and any other
    ''' match is resent with rebuilt or stored quantities. Lines with product code ISW are skipped
    ''' on both sides.
    ''' </summary>
    Private Sub SaveDetallesFacturaCache()
        Dim wolktools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        ' Table 1 of the invoice information holds the lines, and Copy gives the loop its own
        ' snapshot of them.
        Dim vDetallesFactura_temp As DataTable = wolktools.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text).Tables(1).Copy()

        'Para agregar funcionalidad, obtener el estado de los productos ingresados en una factura para un mejor control.

        vDetallesFacturaCopyCache = wolktools.SelectPedidosPorFactura(id_cliente_ws, txtDocu.Text, UsuarioUbicacion, "").Tables(0)

        ' vDetallesFacturaCopyCache, just filled from table 0 of the orders for this document and
        ' location, is the stored side each line is matched against. Its rows are edited in place
        ' further down.
        For i As Integer = 0 To vDetallesFactura_temp.Rows.Count - 1
            Dim detalle_factura = vDetallesFactura_temp.Rows(i)

            'Crear una función donde se controle si los productos ingresados en una factura con control (serian las nuevas líneas)
            If Not detalle_factura("codigo_producto") = "ISW" Then
                ' The query is deferred, so each delete_detalles_query(0) below runs the filter
                ' again and returns the first matching row. Writes made to that DataRow inside the
                ' loop are seen by the later reads in the same pass.
                Dim delete_detalles_query = From detalle In vDetallesFacturaCopyCache
                                            Where Not detalle("codigo_producto") = "ISW" And detalle("codigo_producto") = detalle_factura("codigo_producto")
                                            Select detalle

                ' No stored order exists for this product yet, so everything is sent as pending:
                ' the quantity, prepared quantity and line amount fields go as 0, and the invoice
                ' quantity and amount go to the not-printed and not-prepared fields. Example: a
                ' line of 3 with take-away checked sends 3 as take-away and 0 as eat-in.
                If delete_detalles_query.Count = 0 Then
                    'Solo se ingresa nuevos productos que no existan en el localstorage
                    Dim estado_pedido As String = ""
                    ' And binds tighter than Or, so this reads (setting And vindFactNueva = "N")
                    ' Or vindFactNueva = "S". With "S" the inner test is always reached; with "N"
                    ' it is reached only when vConfigMostrarPedidosFacturaSinConfirmar is on. Any
                    ' other case gives "T".
                    If (vConfigMostrarPedidosFacturaSinConfirmar And vindFactNueva = "N" Or vindFactNueva = "S") Then
                        ' Inside, the state is "NP" when the invoice has a table. With no table,
                        ' it is "NP" only if vConfigMostrarPedidosSinMesaEnlazada allows orders
                        ' without one.
                        If (id_mesa = String.Empty And vConfigMostrarPedidosSinMesaEnlazada) Or (id_mesa <> String.Empty) Then
                            estado_pedido = "NP" 'Estado de los pedidos normales
                        Else
                            estado_pedido = "T" 'Estado de los pedidos que suman a la caja
                        End If
                    Else
                        estado_pedido = "T" 'Estado de los pedidos que suman a la caja
                    End If
                    ' The arguments keep the same order as in the two update calls below:
                    ' cantidad, cantidad_no_impresa, cantidad_preparada, cantidad_no_preparada,
                    ' the take-away and eat-in quantities, notes, state, printed flag, take-away
                    ' flag, monto_total_linea, monto_total_linea_no_impreso, then client name.
                    wolktools.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, detalle_factura("codigo_producto"), UsuarioUbicacion, detalle_factura("descripcion_producto"), id_mesa, 0, detalle_factura("cantidad"), 0, detalle_factura("cantidad"), IIf(chkParaLlevar.Checked, detalle_factura("cantidad"), 0), IIf(chkParaLlevar.Checked, 0, detalle_factura("cantidad")), tbxObservacionesPedido.Text, estado_pedido, "0", IIf(chkParaLlevar.Checked, "1", "0"), 0, detalle_factura("monto_total_linea"), txtnombreCliente.Text, Usuario, ZonaHoraria)
                ElseIf Not (delete_detalles_query(0)("estadoPedido").ToString = "EE") Then  'Evalua los pedidos que no an sido confirmados. Los pedidos EE estadoPedido, son pedidos confirmados, los estadoPedido diferente a EE, hay que revisarlos.
                    Dim estado_pedido As String = ""
                    Dim observaciones As String = ""
                    Dim para_llevar = IIf(chkParaLlevar.Checked, "1", "0")
                    Dim indicadorParaLlevar As Char
                    indicadorParaLlevar = Nothing
                    ' These differences use the stored eat-in and take-away quantities
                    ' respectively, and they are used only for the take-away arguments of the
                    ' changed-quantity call below. Example: invoice quantity 5 with stored
                    ' cantidad_para_no_llevar 2 and cantidad_para_llevar 1 gives 3 and 4.
                    Dim cantidad_no_impresa As Decimal = (CDec(detalle_factura("cantidad")) - CDec(delete_detalles_query(0)("cantidad_para_no_llevar")))
                    Dim cantidad_no_preparada As Decimal = (CDec(detalle_factura("cantidad")) - CDec(delete_detalles_query(0)("cantidad_para_llevar")))

                    ' This is the same state rule as for new orders. In the unchanged-quantity
                    ' branch, a stored state of P or E then replaces the result.
                    If (vConfigMostrarPedidosFacturaSinConfirmar And vindFactNueva = "N" Or vindFactNueva = "S") Then
                        If (id_mesa = String.Empty And vConfigMostrarPedidosSinMesaEnlazada) Or (id_mesa <> String.Empty) Then
                            estado_pedido = "NP" 'Estado de los pedidos normales
                        Else
                            estado_pedido = "T" 'Estado de los pedidos que suman a la caja
                        End If
                    Else
                        estado_pedido = "T" 'Estado de los pedidos que suman a la caja
                    End If

                    ' Only the product currently typed in the code box takes the screen's notes
                    ' and take-away choice. Every other line keeps what its stored record has. For
                    ' this product, blank screen notes keep the stored notes.
                    If (txtcodpro.Text.Trim = detalle_factura("codigo_producto")) Then
                        'Si contiene observaciones el que se ingresó por pantallas, prioriza esa.
                        If tbxObservacionesPedido.Text.Trim <> String.Empty Then
                            observaciones = tbxObservacionesPedido.Text.Trim
                        Else
                            observaciones = delete_detalles_query(0)("observaciones")
                        End If

                        ' Char.Parse throws unless the trimmed stored value is exactly one
                        ' character. A stored flag of any other length therefore ends the method
                        ' here, even though the next line sets the value again.
                        indicadorParaLlevar = Char.Parse(delete_detalles_query(0)("para_llevar").ToString.Trim)
                        ' para_llevar holds "1" or "0" from chkParaLlevar, which is converted to
                        ' the Char here.
                        indicadorParaLlevar = para_llevar
                    Else
                        observaciones = delete_detalles_query(0)("observaciones")
                        ' CChar keeps only the first character of the stored value.
                        indicadorParaLlevar = CChar(delete_detalles_query(0)("para_llevar"))
                    End If

                    ' The invoice quantity is compared with cantidad_total, and when they differ
                    ' the pending fields are rebuilt from the stored row. Example: invoice
                    ' quantity 5 with stored cantidad 3 and cantidad_preparada 1 gives
                    ' cantidad_no_impresa 2 and cantidad_no_preparada 4. A line amount of 50
                    ' against a stored 30 leaves 20 not printed.
                    If CDec(delete_detalles_query(0)("cantidad_total")) <> detalle_factura("cantidad") Then
                        ' The writes land on the DataRow inside vDetallesFacturaCopyCache, so that
                        ' table holds the new pending values as well as the service. impreso is
                        ' set to False, and "0" is sent as the printed flag.
                        delete_detalles_query(0)("cantidad_no_impresa") = detalle_factura("cantidad") - delete_detalles_query(0)("cantidad")
                        delete_detalles_query(0)("cantidad_no_preparada") = detalle_factura("cantidad") - delete_detalles_query(0)("cantidad_preparada")
                        delete_detalles_query(0)("monto_total_linea_no_impreso") = detalle_factura("monto_total_linea") - delete_detalles_query(0)("monto_total_linea")
                        delete_detalles_query(0)("impreso") = False
                        'Hay que actualizar el registro ya que el detalle que se edito, en el front, tiene menor cantidad que el de en el bloque.
                        wolktools.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, delete_detalles_query(0)("codigo_producto"), UsuarioUbicacion, detalle_factura("descripcion_producto"), id_mesa, delete_detalles_query(0)("cantidad"), delete_detalles_query(0)("cantidad_no_impresa"), delete_detalles_query(0)("cantidad_preparada"), delete_detalles_query(0)("cantidad_no_preparada"), IIf(chkParaLlevar.Checked, cantidad_no_impresa, delete_detalles_query(0)("cantidad_para_llevar")), IIf(chkParaLlevar.Checked = False, cantidad_no_preparada, delete_detalles_query(0)("cantidad_para_no_llevar")), observaciones, estado_pedido, "0", indicadorParaLlevar, delete_detalles_query(0)("monto_total_linea"), delete_detalles_query(0)("monto_total_linea_no_impreso"), delete_detalles_query(0)("nombre_cliente"), Usuario, ZonaHoraria)
                    Else
                        ' Here the quantity is unchanged. A stored state of P or E, compared after
                        ' trimming, is kept in place of the computed NP or T. All stored
                        ' quantities, amounts and the stored printed flag go back as they are;
                        ' only notes, take-away flag and state can differ.
                        If delete_detalles_query(0)("estadoPedido").ToString.Trim = "P" Or delete_detalles_query(0)("estadoPedido").ToString.Trim = "E" Then
                            estado_pedido = delete_detalles_query(0)("estadoPedido")
                        End If

                        'Hay que actualizar con la lista que se obtuvo a nivel de bloque.
                        wolktools.ProcesoPedidoFactura(id_cliente_ws, txtDocu.Text, delete_detalles_query(0)("codigo_producto"), UsuarioUbicacion, detalle_factura("descripcion_producto"), id_mesa, delete_detalles_query(0)("cantidad"), delete_detalles_query(0)("cantidad_no_impresa"), delete_detalles_query(0)("cantidad_preparada"), delete_detalles_query(0)("cantidad_no_preparada"), delete_detalles_query(0)("cantidad_para_llevar"), delete_detalles_query(0)("cantidad_para_no_llevar"), observaciones, estado_pedido, delete_detalles_query(0)("impreso"), indicadorParaLlevar, delete_detalles_query(0)("monto_total_linea"), delete_detalles_query(0)("monto_total_linea_no_impreso"), delete_detalles_query(0)("nombre_cliente"), Usuario, ZonaHoraria)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the window title from the saved sales user's code and name. Nothing is returned, so
    ''' callers use it only for this effect.
    ''' </summary>
    Private Function ActualizarTituloFormulario()
        Me.Text = "Editar Factura Venta con tactil - Usuario Venta: " + UsuarioVentaGuardado + " " + NombreUsuarioVentaGuardado
    End Function

    ''' <summary>
    ''' Up to fifteen quick-product buttons, the ISW value and the printer settings are filled from
    ''' one DataSet. Tables 0 to 14 feed one button each, table 15 feeds ISW, and tables 16 to 18
    ''' feed the printers. Only the first row of each table is read, and at least 19 tables must be
    ''' present. Inside this method the UsuarioUbicacion parameter hides the member of that name
    ''' that SaveDetallesFacturaCache uses.
    ''' </summary>
    Public Sub cargarProductosConfigurados(ByVal id_cliente_w As Integer, ByVal UsuarioUbicacion As String)
        Dim wolktools As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim wsProductosConfiguradosService As FentabexToolsServiceClient =
        FentabexToolsServiceClientInstance.Instancia

            Dim listadoProductosConfigurados As New DataSet

            ' The service is called only while the shared DataSet has no tables. After that the
            ' same result is reused, so new configuration appears only once that DataSet is
            ' emptied. If the call throws, nothing is cached and the next call asks again.
            If VariablesLocales.ProductosConfigFacturaTactil.Tables.Count = 0 Then
                listadoProductosConfigurados = wsProductosConfiguradosService.SelectproductosconfiLocalizacion(id_cliente_w, UsuarioUbicacion)
                VariablesLocales.ProductosConfigFacturaTactil = listadoProductosConfigurados
            Else
                listadoProductosConfigurados = VariablesLocales.ProductosConfigFacturaTactil
            End If

            ' An empty table leaves its button as it was. Colours are HTML-style strings read
            ' through ColorTranslator.FromHtml. An unreadable colour throws an exception that none
            ' of the catches below handle.
            If listadoProductosConfigurados.Tables(0).Rows.Count <> 0 Then
                btn_pro1.Text = listadoProductosConfigurados.Tables(0).Rows(0)("descripcion_producto").ToString
                btn_pro1.Visible = True
                btn_pro1.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(0).Rows(0)("color").ToString)

                ' The lambda captures the DataSet and reads the product code when clicked; it only
                ' fills txtcodpro and gives it focus. AddHandler runs on every call, so calling
                ' this method again adds one more handler to the same button, and each writes the
                ' same code.
                AddHandler btn_pro1.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(0).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            ' Tables 1 to 14 repeat the same pattern, with table n feeding btn_pro(n+1), up to
            ' btn_pro15.
            If (listadoProductosConfigurados.Tables(1).Rows.Count <> 0) Then
                btn_pro2.Text = listadoProductosConfigurados.Tables(1).Rows(0)("descripcion_producto").ToString
                btn_pro2.Visible = True
                btn_pro2.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(1).Rows(0)("color").ToString)

                AddHandler btn_pro2.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(1).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(2).Rows.Count <> 0) Then
                btn_pro3.Text = listadoProductosConfigurados.Tables(2).Rows(0)("descripcion_producto").ToString
                btn_pro3.Visible = True
                btn_pro3.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(2).Rows(0)("color").ToString)

                AddHandler btn_pro3.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(2).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(3).Rows.Count <> 0) Then
                btn_pro4.Text = listadoProductosConfigurados.Tables(3).Rows(0)("descripcion_producto").ToString
                btn_pro4.Visible = True
                btn_pro4.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(3).Rows(0)("color").ToString)

                AddHandler btn_pro4.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(3).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(4).Rows.Count <> 0) Then
                btn_pro5.Text = listadoProductosConfigurados.Tables(4).Rows(0)("descripcion_producto").ToString
                btn_pro5.Visible = True
                btn_pro5.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(4).Rows(0)("color").ToString)

                AddHandler btn_pro5.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(4).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(5).Rows.Count <> 0) Then
                btn_pro6.Text = listadoProductosConfigurados.Tables(5).Rows(0)("descripcion_producto").ToString
                btn_pro6.Visible = True
                btn_pro6.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(5).Rows(0)("color").ToString)

                AddHandler btn_pro6.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(5).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(6).Rows.Count <> 0) Then
                btn_pro7.Text = listadoProductosConfigurados.Tables(6).Rows(0)("descripcion_producto").ToString
                btn_pro7.Visible = True
                btn_pro7.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(6).Rows(0)("color").ToString)

                AddHandler btn_pro7.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(6).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(7).Rows.Count <> 0) Then
                btn_pro8.Text = listadoProductosConfigurados.Tables(7).Rows(0)("descripcion_producto").ToString
                btn_pro8.Visible = True
                btn_pro8.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(7).Rows(0)("color").ToString)

                AddHandler btn_pro8.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(7).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(8).Rows.Count <> 0) Then
                btn_pro9.Text = listadoProductosConfigurados.Tables(8).Rows(0)("descripcion_producto").ToString
                btn_pro9.Visible = True
                btn_pro9.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(8).Rows(0)("color").ToString)

                AddHandler btn_pro9.Click, Sub()
                                               txtcodpro.Text = listadoProductosConfigurados.Tables(8).Rows(0)("codigo_producto").ToString
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (listadoProductosConfigurados.Tables(9).Rows.Count <> 0) Then
                btn_pro10.Text = listadoProductosConfigurados.Tables(9).Rows(0)("descripcion_producto").ToString
                btn_pro10.Visible = True
                btn_pro10.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(9).Rows(0)("color").ToString)

                AddHandler btn_pro10.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(9).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(10).Rows.Count <> 0) Then
                btn_pro11.Text = listadoProductosConfigurados.Tables(10).Rows(0)("descripcion_producto").ToString
                btn_pro11.Visible = True
                btn_pro11.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(10).Rows(0)("color").ToString)

                AddHandler btn_pro11.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(10).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(11).Rows.Count <> 0) Then
                btn_pro12.Text = listadoProductosConfigurados.Tables(11).Rows(0)("descripcion_producto").ToString
                btn_pro12.Visible = True
                btn_pro12.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(11).Rows(0)("color").ToString)

                AddHandler btn_pro12.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(11).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(12).Rows.Count <> 0) Then
                btn_pro13.Text = listadoProductosConfigurados.Tables(12).Rows(0)("descripcion_producto").ToString
                btn_pro13.Visible = True
                btn_pro13.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(12).Rows(0)("color").ToString)

                AddHandler btn_pro13.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(12).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(13).Rows.Count <> 0) Then
                btn_pro14.Text = listadoProductosConfigurados.Tables(13).Rows(0)("descripcion_producto").ToString
                btn_pro14.Visible = True
                btn_pro14.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(13).Rows(0)("color").ToString)

                AddHandler btn_pro14.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(13).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(14).Rows.Count <> 0) Then
                btn_pro15.Text = listadoProductosConfigurados.Tables(14).Rows(0)("descripcion_producto").ToString
                btn_pro15.Visible = True
                btn_pro15.BackColor = System.Drawing.ColorTranslator.FromHtml(listadoProductosConfigurados.Tables(14).Rows(0)("color").ToString)

                AddHandler btn_pro15.Click, Sub()
                                                txtcodpro.Text = listadoProductosConfigurados.Tables(14).Rows(0)("codigo_producto").ToString
                                                txtcodpro.Focus()
                                            End Sub
            End If

            If (listadoProductosConfigurados.Tables(15).Rows.Count <> 0) Then
                ' The first row's valor goes into ISW and btn_imp_serv is shown. Separately,
                ' SaveDetallesFacturaCache skips invoice lines whose product code is the literal
                ' "ISW".
                ISW = listadoProductosConfigurados.Tables(15).Rows(0)("valor").ToString
                btn_imp_serv.Visible = True
            End If

            ' Tables 16, 17 and 18 each set a printer, set TamanoImpresionCocina and show
            ' BTN_Print_Pedido. All three write the paper size, so the last non-empty one wins.
            ' Example: if only 16 and 18 have rows, the size comes from 18.
            If (listadoProductosConfigurados.Tables(16).Rows.Count <> 0) Then
                ImpresoraDobleFuncion = listadoProductosConfigurados.Tables(16).Rows(0)("Print2").ToString
                TamanoImpresionCocina = listadoProductosConfigurados.Tables(16).Rows(0)("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If

            If (listadoProductosConfigurados.Tables(17).Rows.Count <> 0) Then
                Impresora1 = listadoProductosConfigurados.Tables(17).Rows(0)("IMPRESORA1").ToString
                TamanoImpresionCocina = listadoProductosConfigurados.Tables(17).Rows(0)("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If

            If (listadoProductosConfigurados.Tables(18).Rows.Count <> 0) Then
                Impresora2 = listadoProductosConfigurados.Tables(18).Rows(0)("IMPRESORA2").ToString
                TamanoImpresionCocina = listadoProductosConfigurados.Tables(18).Rows(0)("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If

            ' Focus goes back to the code box once all buttons and settings are in place.
            txtcodpro.Focus()

        Catch ex As System.TimeoutException
            ' Only timeout, fault and communication failures are caught. FaultException derives
            ' from CommunicationException, so its catch must stay above the CommunicationException
            ' catch to get its own message. Each handler shows a message, hides the form and
            ' aborts the client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort drops the channel at once instead of a graceful Close. It is called on
            ' wolktools, which is read from the same Instancia property as the client used above.
            wolktools.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            wolktools.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            wolktools.Abort()
        End Try
    End Sub

End Class
