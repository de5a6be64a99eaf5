' Fills in the product-entry part of a restaurant sales invoice form. It loads shortcut product
' buttons and printer settings from a remote service, caches them, filters quantity keystrokes,
' adds product lines to the invoice through the service, and confirms closing the form. A product
' line moves from the code, quantity and price boxes through validation and the service call. When
' the call succeeds, the detail cache, the totals and the product list are refreshed. The three
' methods that call the service share one pattern: they take a client before the Try, and on a
' timeout, fault or communication error they show a message, hide the form and abort that client.
' Closing, through the window or F9, asks for confirmation and deletes unfinished data for
' invoices whose flag is "N".
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports ValraVo.AccesoLocalDB.Data
Imports System.Xml.Serialization
Imports System.ComponentModel.Design
Imports FontAwesome.Sharp
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Threading
Imports System.ServiceModel
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Library.ComprobantesElectronicos
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography
Imports System.Management

Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    'Cargar informacion de Exoneracion de Impuesto

    Sub cargarProductosConfigurados(id_cliente_w As Integer, UsuarioUbicacion As String)

        ' This client is taken outside the Try so that each Catch block can still reach it and
        ' call Abort after a failed call.
        Dim FentabexInstancia As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try
            Dim FentabexInstanciaDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim dsProductoConfig As New DataSet

            ' The configuration is fetched from the service only while the shared cached DataSet
            ' has no tables. Later calls, for example when the form opens again, reuse
            ' VariablesLocales.ProductosConfigFacturaTactil without a network round trip.
            If (VariablesLocales.ProductosConfigFacturaTactil.Tables.Count = 0) Then
                dsProductoConfig = FentabexInstanciaDatos.SelectproductosconfiLocalizacion(id_cliente_w, UsuarioUbicacion)
                VariablesLocales.ProductosConfigFacturaTactil = dsProductoConfig
            Else
                dsProductoConfig = VariablesLocales.ProductosConfigFacturaTactil
            End If

            ' The result is read by fixed position: tables 0 to 14 feed buttons btn_pro1 to
            ' btn_pro15, one table per button, and only each table's first row is used. Tables 15
            ' to 18 hold service and printer settings, so the DataSet needs at least 19 tables. A
            ' table with no rows leaves its button untouched.
            If (dsProductoConfig.Tables(0).Rows.Count <> 0) Then
                btn_pro1.Text = dsProductoConfig.Tables(0).Rows(0).Item("descripcion_producto").ToString
                btn_pro1.Visible = True
                ' The "color" column must hold an HTML colour string that ColorTranslator.FromHtml
                ' accepts, such as "#FF8800" or a named colour.
                btn_pro1.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(0).Rows(0).Item("color").ToString)
                ' The lambda captures dsProductoConfig and reads the code and "Valor" columns at
                ' click time, not at setup time. The button then adds that product through
                ' btnTactilClick and returns focus to the code box for the next scan.
                AddHandler btn_pro1.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(0).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(0).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(1).Rows.Count <> 0) Then
                btn_pro2.Text = dsProductoConfig.Tables(1).Rows(0).Item("descripcion_producto").ToString
                btn_pro2.Visible = True
                btn_pro2.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(1).Rows(0).Item("color").ToString)
                AddHandler btn_pro2.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(1).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(1).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(2).Rows.Count <> 0) Then
                btn_pro3.Text = dsProductoConfig.Tables(2).Rows(0).Item("descripcion_producto").ToString
                btn_pro3.Visible = True
                btn_pro3.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(2).Rows(0).Item("color").ToString)
                AddHandler btn_pro3.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(2).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(2).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(3).Rows.Count <> 0) Then
                btn_pro4.Text = dsProductoConfig.Tables(3).Rows(0).Item("descripcion_producto").ToString
                btn_pro4.Visible = True
                btn_pro4.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(3).Rows(0).Item("color").ToString)
                AddHandler btn_pro4.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(3).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(3).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If

            If (dsProductoConfig.Tables(4).Rows.Count <> 0) Then
                btn_pro5.Text = dsProductoConfig.Tables(4).Rows(0).Item("descripcion_producto").ToString
                btn_pro5.Visible = True
                btn_pro5.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(4).Rows(0).Item("color").ToString)
                AddHandler btn_pro5.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(4).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(4).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(5).Rows.Count <> 0) Then
                btn_pro6.Text = dsProductoConfig.Tables(5).Rows(0).Item("descripcion_producto").ToString
                btn_pro6.Visible = True
                btn_pro6.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(5).Rows(0).Item("color").ToString)
                AddHandler btn_pro6.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(5).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(5).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(6).Rows.Count <> 0) Then
                btn_pro7.Text = dsProductoConfig.Tables(6).Rows(0).Item("descripcion_producto").ToString
                btn_pro7.Visible = True
                btn_pro7.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(6).Rows(0).Item("color").ToString)
                AddHandler btn_pro7.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(6).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(6).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(7).Rows.Count <> 0) Then
                btn_pro8.Text = dsProductoConfig.Tables(7).Rows(0).Item("descripcion_producto").ToString
                btn_pro8.Visible = True
                btn_pro8.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(7).Rows(0).Item("color").ToString)
                AddHandler btn_pro8.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(7).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(7).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(8).Rows.Count <> 0) Then
                btn_pro9.Text = dsProductoConfig.Tables(8).Rows(0).Item("descripcion_producto").ToString
                btn_pro9.Visible = True
                btn_pro9.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(8).Rows(0).Item("color").ToString)
                AddHandler btn_pro9.Click, Sub(s, ev)
                                               btnTactilClick(dsProductoConfig.Tables(8).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(8).Rows(0).Item("Valor").ToString)
                                               txtcodpro.Focus()
                                           End Sub
            End If
            If (dsProductoConfig.Tables(9).Rows.Count <> 0) Then
                btn_pro10.Text = dsProductoConfig.Tables(9).Rows(0).Item("descripcion_producto").ToString
                btn_pro10.Visible = True
                btn_pro10.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(9).Rows(0).Item("color").ToString)
                AddHandler btn_pro10.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(9).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(9).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            If (dsProductoConfig.Tables(10).Rows.Count <> 0) Then
                btn_pro11.Text = dsProductoConfig.Tables(10).Rows(0).Item("descripcion_producto").ToString
                btn_pro11.Visible = True
                btn_pro11.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(10).Rows(0).Item("color").ToString)
                AddHandler btn_pro11.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(10).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(10).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            If (dsProductoConfig.Tables(11).Rows.Count <> 0) Then
                btn_pro12.Text = dsProductoConfig.Tables(11).Rows(0).Item("descripcion_producto").ToString
                btn_pro12.Visible = True
                btn_pro12.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(11).Rows(0).Item("color").ToString)
                AddHandler btn_pro12.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(11).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(11).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            If (dsProductoConfig.Tables(12).Rows.Count <> 0) Then
                btn_pro13.Text = dsProductoConfig.Tables(12).Rows(0).Item("descripcion_producto").ToString
                btn_pro13.Visible = True
                btn_pro13.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(12).Rows(0).Item("color").ToString)
                AddHandler btn_pro13.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(12).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(12).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            If (dsProductoConfig.Tables(13).Rows.Count <> 0) Then
                btn_pro14.Text = dsProductoConfig.Tables(13).Rows(0).Item("descripcion_producto").ToString
                btn_pro14.Visible = True
                btn_pro14.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(13).Rows(0).Item("color").ToString)
                AddHandler btn_pro14.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(13).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(13).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            If (dsProductoConfig.Tables(14).Rows.Count <> 0) Then
                btn_pro15.Text = dsProductoConfig.Tables(14).Rows(0).Item("descripcion_producto").ToString
                btn_pro15.Visible = True
                btn_pro15.BackColor = System.Drawing.ColorTranslator.FromHtml(dsProductoConfig.Tables(14).Rows(0).Item("color").ToString)
                AddHandler btn_pro15.Click, Sub(s, ev)
                                                btnTactilClick(dsProductoConfig.Tables(14).Rows(0).Item("codigo_producto").ToString, dsProductoConfig.Tables(14).Rows(0).Item("Valor").ToString)
                                                txtcodpro.Focus()
                                            End Sub
            End If
            ' Table 15 holds a "valor" field that goes into ISW. When this table has a row, the
            ' btn_imp_serv button is shown.
            If (dsProductoConfig.Tables(15).Rows.Count <> 0) Then
                ISW = dsProductoConfig.Tables(15).Rows(0).Item("valor").ToString
                btn_imp_serv.Visible = True
            End If
            ' Tables 16, 17 and 18 each set a printer field and TamanoImpresionCocina, and each
            ' shows BTN_Print_Pedido. They run in order, so the last table with a row wins the
            ' paper size. For example, if tables 16 and 18 both have rows, the size from table 18
            ' is kept.
            If (dsProductoConfig.Tables(16).Rows.Count <> 0) Then
                ImpresoraDobleFuncion = dsProductoConfig.Tables(16).Rows(0).Item("Print2").ToString
                TamanoImpresionCocina = dsProductoConfig.Tables(16).Rows(0).Item("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If
            If (dsProductoConfig.Tables(17).Rows.Count <> 0) Then
                Impresora1 = dsProductoConfig.Tables(17).Rows(0).Item("IMPRESORA1").ToString
                TamanoImpresionCocina = dsProductoConfig.Tables(17).Rows(0).Item("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If
            If (dsProductoConfig.Tables(18).Rows.Count <> 0) Then
                Impresora2 = dsProductoConfig.Tables(18).Rows(0).Item("IMPRESORA2").ToString
                TamanoImpresionCocina = dsProductoConfig.Tables(18).Rows(0).Item("tamano_papel").ToString
                BTN_Print_Pedido.Visible = True
            End If

            ' Focus goes back to the product code box, so a cashier can start scanning as soon as
            ' the buttons are set up.
            txtcodpro.Focus()

        Catch tp As TimeoutException

            ' Each failure handler shows a message, hides the form and aborts the client. None of
            ' them rethrows, so the caller goes on as if loading had finished.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." + " : " & "timeProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch fe As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" + " : " & "StackTrace")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch ce As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" + " : " & "commProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Enter adds the current product. Backspace always passes. Otherwise the handler allows only
    ''' digits and a single decimal point, with at most three digits after the point.
    ''' </summary>
    Private Sub txtCantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidad.KeyPress

        ' Enter runs the add-product handler right away. The code below still runs for that key,
        ' and since character 13 is neither a digit nor a point it is marked as handled and is not
        ' inserted.
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If

        If Convert.ToInt16(e.KeyChar) = 8 Then
            e.Handled = False
        Else

            Dim continuar As Boolean = False
            Dim Contador As Integer = 0
            ' The loop counts characters from the first "." onward, including the point itself.
            ' The Math.Min(Increment(Contador), Contador - 1) expression yields the count from
            ' before the increment. For the text "1.234", the point, 2 and 3 give 0, 1 and 2, and
            ' the 4 gives 3, which blocks the key. So up to three decimals may be typed, and after
            ' that every key except Backspace is refused, including digits before the point.
            For i As Integer = 0 To txtCantidad.Text.Length - 1
                If txtCantidad.Text(i) = "." Then
                    continuar = True
                End If
                If continuar = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(Contador), Contador - 1) >= 3 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next

            If Convert.ToInt16(e.KeyChar) >= 48 AndAlso Convert.ToInt16(e.KeyChar) <= 57 Then
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar) = 46 Then
                ' A second decimal point is refused as soon as one is already in the text.
                e.Handled = If(continuar = True, True, False)
            Else
                e.Handled = True
            End If


        End If

    End Sub

    ''' <summary>
    ''' The search dialog is modal. Its chosen code, location and pre-tax price are read after it
    ''' closes, whatever way it was closed, and are passed to the callback before the dialog is
    ''' disposed.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click

        Dim frmBusquedaproducto As frmBusquedaProduFactUbica = New frmBusquedaProduFactUbica()

        ' The search form receives the default sale price from ObtenerPrecioVentaDefault before it
        ' opens, so its price lookup can use it.
        frmBusquedaproducto.precioVentaDefault = ObtenerPrecioVentaDefault()

        frmBusquedaproducto.ShowDialog()

        BuscarProdutoCallback(frmBusquedaproducto.valuePro, frmBusquedaproducto.valueLocali, frmBusquedaproducto.valpreciosinim)
        frmBusquedaproducto.Dispose()

    End Sub

    ''' <summary>
    ''' Puts the chosen product into the entry boxes and returns the form to add mode. Quantity,
    ''' discount and exemption are cleared, so leftovers from the previous line cannot carry over.
    ''' The location goes into vLocalizacion for later use.
    ''' </summary>
    Private Sub BuscarProdutoCallback(codigoProducto As String, localizacionProducto As String, precioVenta As Decimal)
        txtcodpro.Text = codigoProducto
        vLocalizacion = localizacionProducto
        ' The Decimal price is converted to text through Visual Basic's implicit conversion, so
        ' its format follows the current culture.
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


    ''' <summary>
    ''' Confirming with Yes closes the form. Answering No sets e.Cancel so the form stays open. For
    ''' an invoice whose vindFactNueva flag is "N", the unfinished invoice and its order are deleted
    ''' on the server first. Otherwise the document number is kept in vNroDocumento.
    ''' </summary>
    Private Sub frmFacturaVentaRestau_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then

            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                EliminarPedidoCompleto()
                ' The seller link is removed only when a seller user was assigned, so no delete
                ' call is made for invoices without a seller.
                If (VariablesLocales.UsuarioVenta <> String.Empty) Then
                    EliminarRelacionVentaVendedor()
                End If

                Me.Dispose()
            Else
                vNroDocumento = txtDocu.Text
                Me.Dispose()
            End If

        End If

        If result = DialogResult.No Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Removes the server link between the current invoice and the assigned seller, sending the
    ''' client id, document number, seller, location, user and time zone. Without a document number
    ''' no call is made, and only a message is shown.
    ''' </summary>
    Private Sub EliminarRelacionVentaVendedor()

        Dim FentabexInstancia As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Try

            Dim FentabexInstanciaDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            If txtDocu.Text = "" Then
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema Factura NO asignada Correctamente")
            Else
                FentabexInstanciaDatos.EliminarRelacionVentaVendedor(VariablesLocales.id_cliente_ws, txtDocu.Text, VariablesLocales.UsuarioVenta, VariablesLocales.UsuarioUbicacion.ToString(), VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            End If

        Catch tp As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." + " : " & "timeProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch fe As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" + " : " & "StackTrace")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch ce As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" + " : " & "commProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Sale condition "02" is the only value that enables the credit term. Any other value disables
    ''' it, sets it back to "0" and reloads its options through CargarPlazocredito.
    ''' </summary>
    Private Sub txtCondicionVenta_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles txtCondicionVenta.SelectionChangeCommitted

        If txtCondicionVenta.SelectedValue = "02" Then
            txtplazocredito.Enabled = True
        Else
            txtplazocredito.Enabled = False
            txtplazocredito.SelectedValue = "0"
            CargarPlazocredito()
        End If

    End Sub

    ''' <summary>
    ''' Adds the typed product line to the invoice on the server. The steps are: validate the
    ''' fields, normalise the price, and, when the variable-code box is checked, split a
    ''' 12-character code. Then the line is sent, and on "EXITO" the cache is saved, the inputs are
    ''' cleared, and the totals and product list are refreshed.
    ''' </summary>
    Private Sub btn_agregarPro_Click(sender As Object, e As EventArgs) Handles btn_agregarPro.Click

        Dim FentabexInstancia As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim FentabexInstanciaDatos As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

            ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro, and the next
            ' check reads them, so this call has to come first.
            ValidarCamposProducto()

            If validacionPro = False Then

                MsgBox(RspuestaValidacionPro)
                ' When validation fails, the discount box is reset to "0" after the message, and
                ' nothing is sent.
                txtdesccompra.Text = "0"

            Else
                Dim respuesta As String

                Dim vexoneracion As String

                ' The exemption flag is sent as text: "0" when the box is unchecked, "1"
                ' otherwise.
                If cbk_exonerarimp.CheckState = CheckState.Unchecked Then
                    vexoneracion = "0"
                Else
                    vexoneracion = "1" 'Se va a dejar por temas de compatibilidaad hacia atras
                End If

                ' An empty price, or one made only of a point, is replaced by "0" so that the
                ' service always gets a numeric string.
                If Trim(txtprecio.Text) = "" Or Trim(txtprecio.Text) = "." Then
                    txtprecio.Text = "0"
                End If
                If ck_sinCovar.Checked = True Then
                    ' A variable code must have exactly 12 characters after trimming. Characters 1
                    ' to 6 are the product code, 7 and 8 the whole quantity, and 9 to 11 the
                    ' decimals. The 12th character is not read. For example, "000123015250" gives
                    ' code "123" and quantity "1.525".
                    If Len(Trim(txtcodpro.Text)) = 12 Then
                        Dim codigoarticulo As String
                        codigoarticulo = txtcodpro.Text

                        Dim primeros6 As String
                        Dim siguientes2 As String
                        Dim ultimos3 As String
                        Dim cantidad As String

                        primeros6 = codigoarticulo.Substring(0, 6)
                        siguientes2 = codigoarticulo.Substring(6, 2)
                        ultimos3 = codigoarticulo.Substring(8, 3)
                        cantidad = siguientes2 + "." + ultimos3
                        ' Leading zeros are trimmed from both parts. For example, the quantity
                        ' "00.250" becomes ".250", because trimming stops at the point.
                        txtcodpro.Text = primeros6.TrimStart("0"c)
                        txtCantidad.Text = cantidad.TrimStart("0"c)
                    Else
                        MsgBox("EL CODIGO DEL PRODUCTO NO CUMPLE CON EL ESTANDAR DE CODIGO VARIABLE , SI DESEA INCLUIR UN CODIGO NO VARIABLE POR FAVOR DESMARQUE LA CASILLA 'CCV'")
                        ' A code of the wrong length stops the whole add. Nothing is sent, and the
                        ' entry boxes keep their text.
                        Exit Sub

                    End If
                End If

                ' The line is sent together with the exemption details held in form fields: type,
                ' authorisation, institution, percentage and issue date. The default sale price is
                ' sent too. The service replies with a text status instead of throwing on business
                ' errors.
                respuesta = FentabexInstanciaDatos.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(VariablesLocales.id_cliente_ws, txtDocu.Text, txtcodpro.Text, VariablesLocales.UsuarioUbicacion, txtCantidad.Text, txtdesccompra.Text, txtprecio.Text, vexoneracion, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioVentaDefault, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                ' Only the exact text "EXITO" counts as success. Any other reply is shown to the
                ' user, and the entry boxes are left as they were so the line can be corrected.
                If respuesta.ToString = "EXITO" Then

                    'Se agrego logica de manejo de productos en cache
                    SaveDetallesFacturaCache()

                    txtCantidad.Text = ""
                    txtcodpro.Text = ""
                    txtdesccompra.Text = ""
                    tbxObservacionesPedido.Text = ""
                    txtprecio.Text = ""
                    cbk_exonerarimp.Checked = False
                    ' Totals are recalculated, and the product grid is reloaded from the server
                    ' for this document, so the display matches what was stored.
                    traertarifastotales()
                    btn_quitarPro.Enabled = False
                    btn_agregarPro.Enabled = True
                    txtcodpro.Enabled = True
                    txtCantidad.Enabled = True

                    CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                    txtcodpro.Focus()
                Else
                    MsgBox("MENSAJE:" + respuesta.ToString)
                End If
            End If

        Catch tp As TimeoutException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el TIEMPO de espera de la conexión." + " : " & "timeProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch fe As FaultException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema con el Servidor Dase de Datos" + " : " & "StackTrace")
            Me.Hide()
            FentabexInstancia.Abort()

        Catch ce As CommunicationException

            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100" & " : " & "Problema comunicación" + " : " & "commProblem")
            Me.Hide()
            FentabexInstancia.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' The function keys F1 to F12 map to the form's main actions, with F9 closing the invoice.
    ''' Escape sets the entry state back to adding a new product, and Alt+P reads the scale weight.
    ''' </summary>
    Private Sub frmFacturaVentaRestau_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Manejo del teclado
        If e.KeyCode = Keys.F1 Then
            btn_buscar_Click(sender, e)
        End If
        If e.KeyCode = Keys.F2 Then
            txtbuscarClientes_Click(sender, e)
        End If
        If e.KeyCode = Keys.F3 Then
            btnEmitir_Click(sender, e)
        End If
        If e.KeyCode = Keys.F4 Then
            btnTicketHacienda_Click(sender, e)
        End If
        If e.KeyCode = Keys.F5 Then
            btEnviarHacienda_Click(sender, e)
        End If
        If e.KeyCode = Keys.F6 Then
            btnImprimir_Click(sender, e)
        End If
        If e.KeyCode = Keys.F7 Then
            btnUsuarioVenta_Click(sender, e)
        End If
        If e.KeyCode = Keys.F8 Then
            btn_pantallanueva_Click(sender, e)
        End If
        If e.KeyCode = Keys.F9 Then
            eventoCerrarFacctura()
        End If
        If e.KeyCode = Keys.F10 Then
            btn_cambioprecio_Click(sender, e)
        End If
        If e.KeyCode = Keys.F11 Then
            btn_newcliente_Click(sender, e)
        End If
        If e.KeyCode = Keys.F12 Then
            btnAfiliados_Click(sender, e)
        End If
        ' Escape enables the code and quantity boxes and the add button again, and disables
        ' remove. This leaves any product selected for removal.
        If e.KeyCode = Keys.Escape Then
            txtcodpro.Enabled = True
            txtCantidad.Enabled = True
            btn_agregarPro.Enabled = True
            btn_quitarPro.Enabled = False
            txtcodpro.Focus()
        End If


        ' Comparing Modifiers with Keys.Alt exactly means Ctrl+Alt+P or Shift+Alt+P does not
        ' trigger the weight read.
        If e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Alt Then
            btn_traerpeso_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' The F9 path deletes the unfinished invoice, its order and, if set, its seller link, as the
    ''' FormClosing path does.
    ''' </summary>
    Private Sub eventoCerrarFacctura()

        ' manejo de evento de cerrar factura

        Dim result As DialogResult = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Answering No simply returns, so the form stays open. The close path does not cancel
        ' anything here, because no FormClosing event is involved.
        If result = DialogResult.Yes Then
            ' Only invoices flagged "N" have server data removed. The seller link is deleted only
            ' when a seller user is set.
            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                EliminarPedidoCompleto()
                If (VariablesLocales.UsuarioVenta <> String.Empty) Then
                    EliminarRelacionVentaVendedor()
                End If
                Me.Dispose()
            Else
                ' Unlike the FormClosing path, this branch does not copy the document number into
                ' vNroDocumento before disposing the form.
                Me.Dispose()
            End If
        End If
    End Sub

End Class
