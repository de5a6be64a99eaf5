' Collects, validates and saves an event's entry (ticket type) settings through a web service,
' then lists the saved entries in a grid whose rows can be clicked to load one back into the edit
' fields. The save button first calls ValidacionesTab_proce_entradas and sends the fields to
' ProcesoEventosConfidetalle only when it returns True. On success it reloads the grid with
' CargarGridConfientradas. Clicking a grid row copies its columns into the same text boxes and
' check boxes the save reads, downloads the row's image, then calls
' CargarGridParametrosGeneralesAsientosysillas. KeyPress handlers limit the numeric boxes to
' digits, one dot and two decimals, and KeyUp on the row and seat boxes keeps the maximum quantity
' equal to rows times seats.
Imports System.Management
Imports System.ServiceModel
Imports System.Linq.Enumerable
Imports System.Xml.XPath
Imports System.IO
Imports FontAwesome.Sharp
Imports System.ComponentModel


Partial Public Class frmBoleteriaEventos
    Inherits System.Windows.Forms.Form

#Region "Validacion de TAB: 'TAB 5: CONFIGURACION PASOS: Procesamiento para Configurar Entradas disponibles' "

    ''' <summary>
    ''' Shows one message for the first failing check and returns False; returns True only when
    ''' every check passes. Venue fields from the previous tab are checked first, then the seating
    ''' size when the entry is numbered, then the entry's own product, quantity, price and billing
    ''' fields. On False the caller sends nothing to the service.
    ''' </summary>
    Private Function ValidacionesTab_proce_entradas() As Boolean

        ' Every venue field shows the same message, so the user is told to return to the previous
        ' tab but not which venue field is empty.
        If Trim(txt_cod_localiza_evento.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False

        ElseIf Trim(txt_nombre_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_detalle_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_correo_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False
        ElseIf Trim(txt_telefono_lugar.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). (sí, no la sabe, consulte a soporte Fentabex), para continuar.")
            Return False

        ElseIf Trim(TXT_persona_referencia.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False
        ElseIf Trim(TXT_horario_regular.Text) = "" Then
            MessageBox.Show("Por favor elija en el TAB anterior un lugar de evento, ya que las entradas estan ligadas ( asociadas ). sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False


        ElseIf Trim(CBK_is_numerada.CheckState) Then
            ' Only empty text and the exact text "0" are rejected for rows and for seats per row.
            If Trim(txt_filas.Text) = "" Or Trim(txt_filas.Text) = "0" Then
                MessageBox.Show("Por favor escriba el número de filas, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            ElseIf Trim(txt_asientos_filas.Text) = "" Or Trim(txt_asientos_filas.Text) = "0" Then
                MessageBox.Show("Por favor escriba el número de asientos por cada fila, dimensionando solamente este bloque, sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
                Return False
            End If
        End If

        ' This second chain runs for every entry, numbered or not, because a passing numbered
        ' block above does not return.
        If Trim(txt_codigo_producto.Text) = "" Then
            MessageBox.Show("Por favor escriba un codigo de entrada, sera el mismo 'Cod de producto' con el que se realziran la facturacion y se localizan los reportes. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False

        ElseIf Trim(txt_descripcion_producto.Text) = "" Then
            MessageBox.Show("Por favor escriba un nombre a la localidad o tipo de entrada, descripción de la localización del boleto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False

        ElseIf Trim(TXT_cantidad_maximo.Text) = "" Or Trim(TXT_cantidad_maximo.Text) = "0.000" Or Trim(TXT_cantidad_maximo.Text) = "0" Then
            MessageBox.Show("Por favor escriba LA CANTIDAD MAXIMA de espacios/asientos/boletos. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False


        ElseIf Trim(txt_precio_sin_iva.Text) = "" Then
            MessageBox.Show("Por favor escriba un precio de entrada, precio sin IVA, ya que toma los impuestos configurados en ese codigo de producto. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False

        ElseIf Trim(cbk_facturacion_manual.CheckState) = False And Trim(cbk_facturacion_automatico.CheckState) = False Then
            MessageBox.Show("Por favor marque solo una opción de facturación MANUAL / AUTOMATICA, para el momento de envió a Hacienda de las facturas. sí, no lo sabe, consulte a soporte Fentabex, para continuar.")
            Return False
        Else
            Return True
        End If

    End Function

#End Region

#Region "Insertar Configuracion Entradas de eventos"


    ''' <summary>
    ''' Saves the entry currently shown in the fields. Both client variables come from the same
    ''' Instancia property. The call's Integer result counts as an error when negative and as
    ''' success otherwise, and success reloads the grid before the confirmation so the saved row is
    ''' already visible.
    ''' </summary>
    Private Sub btn_conf_entradas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_conf_entradas.Click

        Dim Cliente_WS = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim Cliente_WS2 = FentabexToolsServiceClientInstance.Instancia

            ' A False result has already shown its own message, so nothing more happens on this
            ' branch.
            If ValidacionesTab_proce_entradas() = False Then
                '--- FALLO EN VALIDAICON '
            Else
                Dim Response_DataSet_confir As Integer
                ' Each optional numeric box sends 0 when empty and otherwise its raw text, which
                ' VB converts to the parameter type. The two check boxes go as CheckState values,
                ' followed by id_cliente_ws first and Usuario and ZonaHoraria last.
                Response_DataSet_confir = Cliente_WS2.ProcesoEventosConfidetalle(id_cliente_ws, IIf(txt_id_evento.Text = "", 0, txt_id_evento.Text), txt_codigo_producto.Text, txt_descripcion_producto.Text, lbl_ruta_url_imagen_detalle.Text, IIf(TXT_cantidad_maximo.Text = "", 0, TXT_cantidad_maximo.Text), IIf(txt_cantidad_minima.Text = "", 0, txt_cantidad_minima.Text), IIf(txt_precio_sin_iva.Text = "", 0, txt_precio_sin_iva.Text), IIf(txt_precio_promo_previo.Text = "", 0, txt_precio_promo_previo.Text), IIf(txt_filas.Text = "", 0, txt_filas.Text), IIf(txt_asientos_filas.Text = "", 0, txt_asientos_filas.Text), CBK_is_numerada.CheckState, CBK_activo_entrada.CheckState, Usuario, ZonaHoraria)
                ' Only negative results are errors; zero and positive results both take the
                ' success branch.
                If Response_DataSet_confir < 0 Then
                    MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Else

                    CargarGridConfientradas()
                    MsgBox("MENSAJE: Procesado Exitosamente")

                End If

            End If

        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' Abort tears the channel down at once, whereas Close would throw on a channel left
            ' faulted by the failed call. The same shared instance is what the next call will use.
            Cliente_WS.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay before
            ' the CommunicationException one or it would never run. TimeoutException is unrelated
            ' to both.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Cliente_WS.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Cliente_WS.Abort()
        End Try

    End Sub

#End Region

#Region "Cargar GRID de Configuracion Entradas de eventos"

    ''' <summary>
    ''' Fetches every entry of the event in txt_id_evento (0 when that box is empty) and binds the
    ''' first returned table to the grid, replacing what it showed. Service errors are handled
    ''' exactly as in the save button.
    ''' </summary>
    Private Sub CargarGridConfientradas()
        Dim Cliente_WS = FentabexToolsServiceClientInstance.Instancia
        Try


            Dim Response_DataSet_confirDETALLE As DataSet
            ' Reads Instancia again instead of using the local Cliente_WS, which serves only the
            ' Abort calls in the Catch blocks.
            Response_DataSet_confirDETALLE = FentabexToolsServiceClientInstance.Instancia.SelectEventosConfidetalle(id_cliente_ws, IIf(txt_id_evento.Text = "", 0, txt_id_evento.Text), "")

            ' DGV_entradas_evento_CellClick reads this table's column names by name, so a renamed
            ' or missing column makes that handler throw.
            DGV_entradas_evento.DataSource = Response_DataSet_confirDETALLE.Tables(0)

        Catch timeEx As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Cliente_WS.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Cliente_WS.Abort()
        Catch commEx As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Cliente_WS.Abort()
        End Try



    End Sub

#End Region

#Region "Cargar los campos de Configuracion Entradas de eventos"



    ''' <summary>
    ''' Copies the clicked row back into the edit fields, so pressing the save button re-sends it
    ''' with any edits.
    ''' </summary>
    Private Sub DGV_entradas_evento_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_entradas_evento.CellClick

        Dim indexRow As Integer
        ' The current cell is used rather than e.RowIndex, and the handler exits when the grid has
        ' no current cell.
        If DGV_entradas_evento.CurrentCell Is Nothing Then Exit Sub
        indexRow = DGV_entradas_evento.CurrentCell.RowIndex


        Dim row As DataGridViewRow = DGV_entradas_evento.Rows(indexRow)
        txt_id_entrada.Text = row.Cells("id_evento").Value.ToString
        txt_codigo_producto.Text = row.Cells("codigo_producto").Value.ToString
        txt_descripcion_producto.Text = row.Cells("descripcion_producto").Value.ToString
        TXT_cantidad_maximo.Text = row.Cells("cantidad_maximo").Value.ToString
        txt_cantidad_minima.Text = row.Cells("cantidad_minima").Value.ToString
        txt_precio_sin_iva.Text = row.Cells("precio_sin_iva").Value.ToString
        txt_precio_promo_previo.Text = row.Cells("precio_promo_previo").Value.ToString
        txt_filas.Text = row.Cells("filas").Value.ToString
        txt_asientos_filas.Text = row.Cells("asientos_filas").Value.ToString
        ' The stored value is turned into text and then into an Integer CheckState: 0 unchecked, 1
        ' checked, 2 indeterminate.
        CBK_is_numerada.CheckState = CInt(row.Cells("is_numerada").Value.ToString)
        lbl_ruta_url_imagen_detalle.Text = row.Cells("url_imagen_detalle").Value.ToString
        ' The same URL goes to two labels; lbl_ruta_url_imagen_detalle is the one the save button
        ' sends back to the service.
        lbl_url_imagen_detalle.Text = row.Cells("url_imagen_detalle").Value.ToString


        'CAPTURA DE IMAGENES START
        Dim URL As String
        URL = row.Cells("url_imagen_detalle").Value.ToString

        ' Using disposes the WebClient even when the URL is empty. DownloadData is synchronous, so
        ' the form waits on the UI thread until the download ends.
        Using wc As New Net.WebClient()
            If Not URL = "" Then
                Try
                    Dim bmp As Bitmap
                    ' The downloaded bytes are wrapped in a MemoryStream and decoded by
                    ' Bitmap.FromStream. Any download or decode error lands in the empty Catch
                    ' below.
                    bmp = Bitmap.FromStream(New MemoryStream(wc.DownloadData(URL)))
                    pic_url_imagen_detalle.Image = bmp
                Catch ex As Exception
                    ' The picture box keeps the previous image when this one cannot be loaded.
                End Try
            End If
        End Using
        'FIN DE CAPTURA DE IMAGENES


        CBK_activo_entrada.CheckState = CInt(row.Cells("activo").Value.ToString)
        ' The final price with tax is only read from the grid; nothing here computes it from
        ' precio_sin_iva.
        lbl_precio_final.Text = row.Cells("precio_final_iva").Value.ToString

        ' Called last, after every field including the image has been loaded from the row.
        CargarGridParametrosGeneralesAsientosysillas()
    End Sub

#End Region

#Region "Validar letras y numeros << PRECIO SIN IVA"


    ''' <summary>
    ''' Filters typed characters by code. Backspace (8) always passes, digits 48 to 57 pass, and a
    ''' dot (46) passes only when the text has none yet; everything else is dropped by setting
    ''' Handled. First, the loop counts characters from the first dot onward. Once two digits follow
    ''' the dot, every key except backspace is refused, wherever the caret is. Example: with "12.3"
    ''' the count stays below 2, so "4" is accepted; with "12.34" the next key is refused.
    ''' </summary>
    Private Sub txt_precio_sin_iva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_precio_sin_iva.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_precio_sin_iva.Text.Length - 1
                If txt_precio_sin_iva.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    ' Interlocked.Increment returns the new count, but AcumuladorDecimales - 1 is
                    ' evaluated after it, so Math.Min yields the count before this character. The
                    ' dot counts as 0, the first decimal as 1, and the second decimal as 2, which
                    ' stops input.
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            ' ToString turns the code into text and VB converts it back to a number for these
            ' comparisons, so they compare character codes.
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same filter to the promotional price: digits, one dot, at most two digits after
    ''' it, and backspace always allowed.
    ''' </summary>
    Private Sub txt_precio_promo_previo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_precio_promo_previo.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_precio_promo_previo.Text.Length - 1
                If txt_precio_promo_previo.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

#End Region

#Region "Validar Direccion de Email"

    ''' <summary>
    ''' EmailAddressCheck decides validity. On failure the user chooses: Yes cancels Validating so
    ''' focus stays in the box to correct it, and No lets focus leave with the value unchanged. Tab
    ''' validation later only checks that this box is not empty.
    ''' </summary>
    Private Sub txt_correo_lugar_Validating(sender As Object, e As CancelEventArgs) Handles txt_correo_lugar.Validating

        If Not EmailAddressCheck(txt_correo_lugar.Text) Then
            Dim response = MessageBox.Show("El email no es válido. Por favor ingrese un email válido, desea corregirlo?",
            "Email con formato incorrecto",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Error)
            ' Cancel the Validating event   
            If response = Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region "Validar letras y numeros << NUMERICO: Telefono_lugar"

    ''' <summary>
    ''' The phone box uses the same digit-and-dot filter, so it accepts one dot and at most two
    ''' characters after it, and refuses spaces, dashes and plus signs.
    ''' </summary>
    Private Sub txt_telefono_lugar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_telefono_lugar.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_telefono_lugar.Text.Length - 1
                If txt_telefono_lugar.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

#End Region

#Region "Validar letras y numeros << NUMERICO: Categoria Producto"

    ''' <summary>
    ''' Same filter for the maximum quantity, so a typed value can carry up to two decimals into
    ''' validation and the service call.
    ''' </summary>
    Private Sub TXT_cantidad_maximo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_cantidad_maximo.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To TXT_cantidad_maximo.Text.Length - 1
                If TXT_cantidad_maximo.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter for the row count; txt_filas_KeyUp below then reads this box after each key.
    ''' </summary>
    Private Sub txt_filas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_filas.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_filas.Text.Length - 1
                If txt_filas.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter for seats per row, which txt_asientos_filas_KeyUp multiplies by the row count.
    ''' </summary>
    Private Sub txt_asientos_filas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_asientos_filas.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_asientos_filas.Text.Length - 1
                If txt_asientos_filas.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit, single-dot and two-decimal filter, applied to TXT_fila_sola.
    ''' </summary>
    Private Sub TXT_fila_sola_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TXT_fila_sola.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To TXT_fila_sola.Text.Length - 1
                If TXT_fila_sola.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit, single-dot and two-decimal filter, applied to txt_asiento_solo.
    ''' </summary>
    Private Sub txt_asiento_solo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_asiento_solo.KeyPress
        'Validar del 0 al 9 y un solo punto.
        If Convert.ToInt16(e.KeyChar).ToString = 8 Then
            'Borrando.
            e.Handled = False
        Else
            'Un solo punto (2 decimales).
            Dim AcumuladorPuntos As Boolean = False
            Dim AcumuladorDecimales As Integer = 0
            For I = 0 To txt_asiento_solo.Text.Length - 1
                If txt_asiento_solo.Text(I) = "."c Then AcumuladorPuntos = True
                If AcumuladorPuntos = True Then
                    If Math.Min(System.Threading.Interlocked.Increment(AcumuladorDecimales), AcumuladorDecimales - 1) >= 2 Then
                        e.Handled = True 'No puede aceptar 3 o más decimales.
                        Exit Sub
                    End If
                End If
            Next
            If Convert.ToInt16(e.KeyChar).ToString >= 48 AndAlso Convert.ToInt16(e.KeyChar).ToString <= 57 Then
                'Es un número.
                e.Handled = False
            ElseIf Convert.ToInt16(e.KeyChar).ToString = 46 Then
                'Es un punto.
                e.Handled = AcumuladorPuntos 'Si hay un punto, entonces se maneja la tecla.
            Else
                e.Handled = True 'No se permiten otras teclas.
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' After each key in the row box, recomputes the maximum quantity as rows times seats per row,
    ''' overwriting whatever was typed into TXT_cantidad_maximo. Val reads the leading number (empty
    ''' gives 0) and Fix drops decimals: rows "10" and seats "25.9" give 10 * 25 = 250. The product
    ''' uses Integer arithmetic, so a result beyond Integer range raises OverflowException.
    ''' </summary>
    Private Sub txt_filas_KeyUp(sender As Object, e As KeyEventArgs) Handles txt_filas.KeyUp
        Dim val As Integer = 0
        val = CInt(Fix(Microsoft.VisualBasic.Conversion.Val(txt_filas.Text))) * CInt(Fix(Microsoft.VisualBasic.Conversion.Val(txt_asientos_filas.Text)))
        TXT_cantidad_maximo.Text = val
    End Sub

    ''' <summary>
    ''' Mirrors txt_filas_KeyUp for the seats box, so the total updates whichever factor changes.
    ''' </summary>
    Private Sub txt_asientos_filas_KeyUp(sender As Object, e As KeyEventArgs) Handles txt_asientos_filas.KeyUp
        Dim val As Integer = 0
        val = CInt(Fix(Microsoft.VisualBasic.Conversion.Val(txt_filas.Text))) * CInt(Fix(Microsoft.VisualBasic.Conversion.Val(txt_asientos_filas.Text)))
        TXT_cantidad_maximo.Text = val
    End Sub

End Class
