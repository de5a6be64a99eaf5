Imports System.ServiceModel
Imports System.Management
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Imports Microsoft.WindowsAzure.Storage.Queue
Imports System.Web
Imports Newtonsoft.Json.Linq

Partial Public Class Utils


    ''' <summary>
    ''' Builds and cuts one receipt from pData: Tables(0) header row, Tables(1) line items,
    ''' Tables(2) totals and payment row, Tables(4) branch row, Tables(5) financing rows and the
    ''' optional table named "Table6" for delivery. Tables(3) is not read here.
    ''' </summary>
    Public Shared Sub PrintTicket(pData As DataSet, pPagaCon As Decimal, pVuelto As Decimal, Optional pReimpresion As Boolean = False)
        'Imprimir ticket de datos


        Dim dt As DataTable = pData.Tables(0)
        ' Tables(4) is indexed here, before the Try and in every mode, so pData needs at least
        ' five tables even offline. With fewer, the exception goes to the caller and no message
        ' box appears. Online, the first row of Tables(4) supplies the branch address.
        Dim dtsucursal As DataTable = pData.Tables(4)
        ' IIf evaluates both arguments, so a DataTable is created on every call. When "Table6" is
        ' absent, this empty table has no rows and the delivery block is skipped.
        Dim dtdatosenvio As DataTable = IIf(pData.Tables.Contains("Table6"), pData.Tables("Table6"), New DataTable)
        ' Set from Tables(1) inside whichever layout branch runs, and read only after that.
        Dim dtdetalleproductos As DataTable
        ' Both layout branches send every line to this one instance in the order it should appear,
        ' and each branch ends with CortaTicket.
        Dim m_Ticket As New CreaTicket
        ' Filled from the header row inside the Select and read again by the footer. There, a
        ' value other than "0" or empty selects the resolution legend.
        Dim ConsecutivoMH As String = String.Empty
        ' Used only for the connectivity checks that decide the contingency header and the footer
        ' legend.
        Dim localBD As New SincronizacionLocalHelper
        ' Overwritten in both branches below. An empty value, whether the column is blank or
        ' DBNull, is what selects the canton, district and directions fallback.
        Dim DireccionSucursal As String = ""
        ' These are assigned from DataRow values through implicit conversion. Only correo and
        ' DireccionSucursal go through ToString. A DBNull in any other issuer column throws
        ' InvalidCastException outside the Try, while a DBNull in those two becomes an empty
        ' string.
        Dim NombreComercialEmisor As String
        Dim NombreEmisor As String
        Dim identificaionEmisor As String
        Dim telefonoEmisor As String
        Dim correoEmisor As String
        Dim sCiudadEmisor As String
        Dim sDistritoEmisor As String
        Dim sSennasEmisor As String

        ' These reads run before the Try, so a missing row or column here reaches the caller, not
        ' the cashier's message box. Offline, issuer data comes from the cached
        ' DatosEmpresaImpresion instead of pData.
        If VariablesLocales.ModoConexion = "SINCONEXION" Then
            ' Offline, DatosEmpresaImpresion must hold at least one row with all nine columns. The
            ' header row of pData is still read later for the ticket number, CPU line, branch,
            ' terminal and customer.
            NombreComercialEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_comercial_cliente")
            NombreEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_cliente")
            identificaionEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("identificacion_cliente")
            telefonoEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("telefono")
            correoEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("correo").ToString
            sCiudadEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_canton")
            sDistritoEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_distrito")
            sSennasEmisor = VariablesLocales.DatosEmpresaImpresion.Rows(0)("sennas")
            DireccionSucursal = VariablesLocales.DatosEmpresaImpresion.Rows(0)("DireccionSucursal").ToString
        Else
            ' Online, the issuer block comes from the header row's columns ending in _cliente. The
            ' customer printed further down comes from the separate cliente column of the same
            ' row.
            NombreComercialEmisor = dt.Rows(0)("nombre_comercial_cliente")
            NombreEmisor = dt.Rows(0)("nombre_cliente")
            identificaionEmisor = dt.Rows(0)("identificacion_cliente")
            telefonoEmisor = dt.Rows(0)("telefono")
            correoEmisor = dt.Rows(0)("correo").ToString
            sCiudadEmisor = dt.Rows(0)("nombre_canton")
            sDistritoEmisor = dt.Rows(0)("nombre_distrito")
            sSennasEmisor = dt.Rows(0)("sennas")
            ' Online, the address comes from the first row of Tables(4). ToString turns a DBNull
            ' here into an empty string.
            DireccionSucursal = dtsucursal.Rows(0)("DireccionSucursal").ToString
        End If

        Try
            ' Evaluated once. Both layouts build the same sequence of sections, so a content
            ' change usually has to be made in both branches.
            Select Case VariablesLocales.TamanoPapel
                Case "58"

                    ' This line prints only in SINCONEXION. CONEXIONLENTA without internet still
                    ' gets the CONTINGENCIA header below, but not this line.
                    If VariablesLocales.ModoConexion = "SINCONEXION" Then
                        m_Ticket.TextoCentro58("Comprobante provisional")
                    End If

                    m_Ticket.TextoCentro58(NombreComercialEmisor)
                    m_Ticket.TextoCentro58(NombreEmisor)
                    m_Ticket.TextoCentro58("Ced: " & identificaionEmisor & " | Tel: " & telefonoEmisor)

                    m_Ticket.TextoCentro58(correoEmisor)

                    ' Tests the variable filled before the Try. In SINCONEXION the choice between
                    ' the fallback and the branch address therefore follows the cached data.
                    If DireccionSucursal = "" Then
                        m_Ticket.TextoCentro58(sCiudadEmisor & "," & sDistritoEmisor)
                        m_Ticket.TextoCentro58(sSennasEmisor)
                    Else
                        ' This reads Tables(4) row 0 directly, even in SINCONEXION mode, where
                        ' DireccionSucursal came from the cache.
                        m_Ticket.TextoCentro58(dtsucursal.Rows(0)("DireccionSucursal"))
                    End If

                    m_Ticket.CambioLinea()

                    ' VB's And and Or do not short-circuit, so CheckForInternetConnection runs on
                    ' every print whatever the mode. The header and the footer legend each run
                    ' their own check, so a change in connectivity between the two can print one
                    ' without the other.
                    If (VariablesLocales.ModoConexion = "SINCONEXION" Or (VariablesLocales.ModoConexion = "CONEXIONLENTA" And Not localBD.CheckForInternetConnection)) And (VariablesLocales.UsuarioRegimen = "Tradicional" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                        ' Example: ModoConexion "CONEXIONLENTA", no internet and regime
                        ' "Tradicional" prints this header. The same connectivity state with any
                        ' other regime prints nothing here.
                        m_Ticket.TextoCentro58("CONTINGENCIA")
                    End If


                    ' ToString turns a DBNull consecutivoMH into an empty string, so such a sale
                    ' takes the local-number branch below instead of failing.
                    ConsecutivoMH = dt.Rows(0).Item("consecutivoMH").ToString

                    ' "0" or empty means the sale has no electronic number, so the local invoice
                    ' id is shown instead.
                    If ConsecutivoMH = "0" Or ConsecutivoMH = "" Then
                        ' The local id is read through ToString, so a DBNull prints as an empty
                        ' number after the label.
                        m_Ticket.TextoCentro58("Tiquete N" & Chr(248) & ": " & dt.Rows(0)("id_facturaPV").ToString)
                    Else
                        m_Ticket.TextoCentro58("Tiquete Electr" & Chr(162) & "nico:")
                        ' Any other value must be at least 50 characters, or Substring throws and
                        ' the ticket is abandoned through the Catch. With a 50-character key,
                        ' characters 21 to 40 are shown as the ticket number, and the full key
                        ' prints as characters 0 to 20 on one line and 21 to 49 on the next.
                        m_Ticket.TextoCentro58(ConsecutivoMH.Substring(21, 20))
                        m_Ticket.TextoCentro58("Clave Num" & Chr(130) & "rica:")
                        m_Ticket.TextoCentro58(ConsecutivoMH.Substring(0, 21))
                        m_Ticket.TextoCentro58(ConsecutivoMH.Substring(21, 29))
                    End If

                    m_Ticket.CambioLinea()
                    ' Date and time are taken when printing, so a reprint shows the moment of
                    ' reprinting, not the moment of sale.
                    m_Ticket.TextoIzquierda58("Fecha " & Date.Today)
                    m_Ticket.TextoIzquierda58("Hora:" & Now.ToLongTimeString)
                    ' getCPU_ID queries WMI, or /proc/cpuinfo where WMI is missing, on every
                    ' print. Its result is joined with the local invoice id, giving "No
                    ' CPU:<id>-1234" for invoice 1234.
                    m_Ticket.TextoIzquierda58("No CPU:" & getCPU_ID() & "-" & dt.Rows(0)("id_facturaPV").ToString)
                    m_Ticket.TextoIzquierda58("Sucursal:" & dt.Rows(0)("sucursal").ToString)
                    m_Ticket.TextoIzquierda58("Terminal:" & dt.Rows(0)("nro_terminal").ToString)
                    m_Ticket.TextoIzquierda58("Atendido por: " & VariablesLocales.NombreUsuario)
                    m_Ticket.TextoIzquierda58("Cliente: " + dt.Rows(0)("cliente"))
                    m_Ticket.CambioLinea()
                    m_Ticket.EncabezadoVenta58()
                    m_Ticket.LineasGuion58()
                    ' Each item row must provide descripcion_producto, cantidad and
                    ' monto_total_linea. An empty Tables(1) prints the header and two dash lines
                    ' with no items between them.
                    dtdetalleproductos = pData.Tables(1)
                    If dtdetalleproductos.Rows.Count > 0 Then
                        For Each producto As DataRow In dtdetalleproductos.Rows
                            m_Ticket.AgregaArticulo58(producto("descripcion_producto"), producto("cantidad"), producto("monto_total_linea"))
                        Next
                    End If
                    m_Ticket.LineasGuion58()
                    ' The four totals are passed as raw column values from the first row of
                    ' Tables(2). If that table has no rows, the ticket is abandoned through the
                    ' Catch.
                    m_Ticket.AgregaTotales58("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                    m_Ticket.AgregaTotales58("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                    m_Ticket.AgregaTotales58("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                    m_Ticket.AgregaTotales58("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))

                    m_Ticket.LineasGuion58()
                    ' The Double is compared to the string "-1" through VB's implicit conversion.
                    ' -1 means no tendered amount is printed; any other value, zero included,
                    ' prints both the paid and the change lines.
                    If Convert.ToDouble(pPagaCon) <> "-1" Then
                        ' Both amounts are converted from Decimal to Double before printing.
                        ' pVuelto is printed as given and is not recomputed from pPagaCon and the
                        ' total.
                        m_Ticket.AgregaTotales58("Paga con", Convert.ToDouble(pPagaCon))
                        m_Ticket.AgregaTotales58("Su cambio", Convert.ToDouble(pVuelto))
                        m_Ticket.LineasGuion58()
                    End If


                    ' agrega finanaciamiento si tiene
                    Dim dtFinanciamiento As DataTable = pData.Tables(5)
                    ' Only the first financing row is read. An empty Tables(5) skips the block,
                    ' but the table must exist, or the index throws inside the Try.
                    If dtFinanciamiento.Rows.Count > 0 Then
                        ' All three fields are parsed with CDec on their text, so a DBNull (empty
                        ' text) or non-numeric value in any of them aborts the ticket, although
                        ' only totalpendiente decides whether the block prints. A zero or negative
                        ' pending balance prints nothing.
                        Dim montoPendiente As Decimal = CDec(dtFinanciamiento.Rows(0)("totalpendiente").ToString)
                        Dim totalAbono As Decimal = CDec(dtFinanciamiento.Rows(0)("totalabono").ToString)
                        Dim ultimoabono As Decimal = CDec(dtFinanciamiento.Rows(0)("ultimoabono").ToString)

                        If montoPendiente > 0 Then
                            ' The last payment is passed as the raw column value, while the next
                            ' two lines pass the column text.
                            m_Ticket.AgregaTotales58("Monto Abonado", dtFinanciamiento.Rows(0)("ultimoabono"))

                            m_Ticket.AgregaTotales58("Total Abonado", dtFinanciamiento.Rows(0)("totalabono").ToString)
                            m_Ticket.AgregaTotales58("Monto Pendiente", dtFinanciamiento.Rows(0)("totalpendiente").ToString)
                            m_Ticket.LineasGuion58()

                        End If

                    End If

                    ' Condition and payment method come from the same first row of Tables(2) as
                    ' the totals.
                    m_Ticket.TextoIzquierda58("Factura de: " & pData.Tables(2).Rows(0)("condicion_venta"))

                    m_Ticket.TextoIzquierda58("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))


                    ' Observations reading "SIN OBSERVACIONES", in any letter case and with
                    ' surrounding spaces, count as none.
                    If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString) And pData.Tables(2).Rows(0)("observaciones").ToString.Trim.ToUpper <> "SIN OBSERVACIONES" Then
                        m_Ticket.TextoIzquierda58("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                    End If
                    m_Ticket.LineasGuion58()

                    'datos de envio
                    m_Ticket.CambioLinea()
                    ' Only the first row of the delivery table is printed.
                    If dtdatosenvio.Rows.Count > 0 Then
                        m_Ticket.TextoIzquierda58("Servicio de entrega")

                        m_Ticket.TextoIzquierda58("Dirección del cliente:")
                        ' String.Format renders a DBNull column as empty text. A missing province,
                        ' for example, prints as " - " followed by the canton.
                        m_Ticket.TextoIzquierda58(String.Format("{0} - {1}", dtdatosenvio.Rows(0)("nombre_provincia"), dtdatosenvio.Rows(0)("nombre_canton")))
                        m_Ticket.TextoIzquierda58(String.Format("{0} - {1}", dtdatosenvio.Rows(0)("nombre_distrito"), dtdatosenvio.Rows(0)("nombre_barrio")))

                        ' ToString turns a DBNull sennas into an empty string. That takes the
                        ' short branch and prints an empty line after the label.
                        Dim stringDirecciones As String = dtdatosenvio.Rows(0)("sennas").ToString
                        m_Ticket.TextoIzquierda58("Señas: ")

                        ' Directions longer than 40 characters are split by TrimText and printed
                        ' one piece per line with accents stripped. Shorter directions print
                        ' exactly as stored.
                        If stringDirecciones.Length > 40 Then
                            ' Each piece TrimText returns becomes its own line after
                            ' LimpiarAcentosTexto, so a piece reading "frente al río" prints as
                            ' "frente al rio".
                            Dim arrayTextos = m_Ticket.TrimText(stringDirecciones, 40)

                            ' Count works on whatever sequence TrimText returns. The loop runs
                            ' zero times if it returns no pieces.
                            For index = 0 To arrayTextos.Count - 1
                                m_Ticket.TextoIzquierda58(LimpiarAcentosTexto(arrayTextos(index)))
                            Next
                        Else
                            m_Ticket.TextoIzquierda58(stringDirecciones)
                        End If

                    End If

                    ' The reprint banner sits between the delivery block and the thanks line. A
                    ' first print, where the parameter defaults to False, omits it.
                    If pReimpresion Then
                        m_Ticket.TextoCentro58("*** Reimpresi" & Chr(162) & "n de Tiquete ***")
                    End If
                    m_Ticket.TextoCentro58("Gracias por su compra")



                    ' Only the first matching branch prints, so the resolution legend and the
                    ' simplified-regime line never appear together.
                    If VariablesLocales.ModoConexion = "CONEXIONLENTA" And VariablesLocales.LeyendaFacturaResolucionConexionLenta = "1" Then
                        ' Example: "CONEXIONLENTA" with the flag "1" prints the legend even when
                        ' the connection is fine and ConsecutivoMH is "0". With the flag set to
                        ' anything else, a valid ConsecutivoMH still prints it through the third
                        ' branch.
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                        m_Ticket.TextoCentro58("del 20 de junio ")
                        m_Ticket.TextoCentro58("de 2019 de la DGTD v.4.3")
                    ElseIf VariablesLocales.ModoConexion = "SINCONEXION" And VariablesLocales.LeyendaFacturaResolucionSinConexion = "1" Then
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                        m_Ticket.TextoCentro58("del 20 de junio ")
                        m_Ticket.TextoCentro58("de 2019 de la DGTD v.4.3")
                    ElseIf ConsecutivoMH <> "0" And ConsecutivoMH <> "" Then
                        ' Reached in any mode where the first two tests fail, including normal
                        ' online use. Every sale with an electronic number therefore gets the
                        ' legend from one of the first three branches.
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                        m_Ticket.TextoCentro58("del 20 de junio ")
                        m_Ticket.TextoCentro58("de 2019 de la DGTD v.4.3")
                    ElseIf VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                        ' Reached only when no legend was printed. Example: an online sale with
                        ' ConsecutivoMH "0" by a user whose regime is SimplificadoConHacienda.
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro58("R" & Chr(130) & "gimen Simplificado")

                    End If

                    m_Ticket.CambioLinea()
                    m_Ticket.TextoCentro58("Tiquete utilizando Wolksoftware")
                    m_Ticket.TextoCentro58("www.wolksoftcr.com")
                    m_Ticket.CambioLinea()

                    ' In contingency the non-tax-use disclaimer is printed; otherwise four blank
                    ' lines are fed in its place.
                    If (VariablesLocales.ModoConexion = "SINCONEXION" Or (VariablesLocales.ModoConexion = "CONEXIONLENTA" And Not localBD.CheckForInternetConnection)) And (VariablesLocales.UsuarioRegimen = "Tradicional" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                        m_Ticket.TextoCentro58("Este comprobante no puede ser")
                        m_Ticket.TextoCentro58("utilizado para fines tributarios")
                        m_Ticket.TextoCentro58("por lo cual, no se permite su uso")
                        m_Ticket.TextoCentro58("para respaldo de creditos o gastos")
                    Else
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                    End If
                    m_Ticket.CambioLinea()

                    m_Ticket.CortaTicket()

                ' Any paper size other than "58" uses the wide layout. Content and rules match the
                ' 58 branch, except that date and time share one line and the resolution legend
                ' takes three lines instead of four.
                Case Else

                    If VariablesLocales.ModoConexion = "SINCONEXION" Then
                        m_Ticket.TextoCentro("Comprobante provisional")
                    End If

                    m_Ticket.TextoCentro(NombreComercialEmisor)
                    m_Ticket.TextoCentro(NombreEmisor)
                    m_Ticket.TextoCentro("Ced: " & identificaionEmisor & " | Tel: " & telefonoEmisor)

                    m_Ticket.TextoCentro(correoEmisor)

                    If DireccionSucursal = "" Then
                        m_Ticket.TextoCentro(sCiudadEmisor & "," & sDistritoEmisor)
                        m_Ticket.TextoCentro(sSennasEmisor)
                    Else
                        m_Ticket.TextoCentro(dtsucursal.Rows(0)("DireccionSucursal"))
                    End If

                    m_Ticket.CambioLinea()

                    If (VariablesLocales.ModoConexion = "SINCONEXION" Or (VariablesLocales.ModoConexion = "CONEXIONLENTA" And Not localBD.CheckForInternetConnection)) And (VariablesLocales.UsuarioRegimen = "Tradicional" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                        m_Ticket.TextoCentro("CONTINGENCIA")
                    End If


                    ConsecutivoMH = dt.Rows(0).Item("consecutivoMH").ToString

                    If ConsecutivoMH = "0" Or ConsecutivoMH = "" Then
                        m_Ticket.TextoCentro("Tiquete N" & Chr(248) & ": " & dt.Rows(0)("id_facturaPV").ToString)
                    Else
                        m_Ticket.TextoCentro("Tiquete Electr" & Chr(162) & "nico:")
                        ' The same 50-character requirement holds here. A shorter value other than
                        ' "0" throws, and the wide ticket is abandoned as well.
                        m_Ticket.TextoCentro(ConsecutivoMH.Substring(21, 20))
                        m_Ticket.TextoCentro("Clave Num" & Chr(130) & "rica:")
                        m_Ticket.TextoCentro(ConsecutivoMH.Substring(0, 21))
                        m_Ticket.TextoCentro(ConsecutivoMH.Substring(21, 29))
                    End If

                    m_Ticket.CambioLinea()

                    m_Ticket.TextoExtremos("Fecha " & Date.Today, "Hora:" & Now.ToLongTimeString)

                    m_Ticket.TextoIzquierda("No CPU:" & getCPU_ID() & "-" & dt.Rows(0)("id_facturaPV").ToString)
                    m_Ticket.TextoIzquierda("Sucursal:" & dt.Rows(0)("sucursal").ToString)
                    m_Ticket.TextoIzquierda("Terminal:" & dt.Rows(0)("nro_terminal").ToString)
                    m_Ticket.TextoIzquierda("Atendido por: " & VariablesLocales.NombreUsuario)
                    m_Ticket.TextoIzquierda("Cliente: " + dt.Rows(0)("cliente"))
                    m_Ticket.CambioLinea()
                    m_Ticket.EncabezadoVenta()
                    m_Ticket.LineasGuion()
                    dtdetalleproductos = pData.Tables(1)
                    If dtdetalleproductos.Rows.Count > 0 Then
                        For Each producto As DataRow In dtdetalleproductos.Rows
                            m_Ticket.AgregaArticulo(producto("descripcion_producto"), producto("cantidad"), producto("monto_total_linea"))
                        Next
                    End If
                    m_Ticket.LineasGuion()
                    m_Ticket.AgregaTotales("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                    m_Ticket.AgregaTotales("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                    m_Ticket.AgregaTotales("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                    m_Ticket.AgregaTotales("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))

                    m_Ticket.LineasGuion()
                    ' The same "-1" rule applies. A caller that wants no tendered and change lines
                    ' must pass exactly -1 in pPagaCon, and pVuelto is then ignored.
                    If Convert.ToDouble(pPagaCon) <> "-1" Then
                        m_Ticket.AgregaTotales("Paga con", Convert.ToDouble(pPagaCon))
                        m_Ticket.AgregaTotales("Su cambio", Convert.ToDouble(pVuelto))
                        m_Ticket.LineasGuion()
                    End If


                    'AGREGAR FINANCIAMIENTO
                    Dim dtFinanciamiento As DataTable = pData.Tables(5)
                    ' The same CDec parsing applies. A non-numeric totalabono or ultimoabono
                    ' aborts the wide ticket even when the pending balance would print nothing.
                    If dtFinanciamiento.Rows.Count > 0 Then
                        Dim montoPendiente As Decimal = CDec(dtFinanciamiento.Rows(0)("totalpendiente").ToString)
                        Dim totalAbono As Decimal = CDec(dtFinanciamiento.Rows(0)("totalabono").ToString)
                        Dim ultimoabono As Decimal = CDec(dtFinanciamiento.Rows(0)("ultimoabono").ToString)

                        If montoPendiente > 0 Then
                            m_Ticket.AgregaTotales("Monto Abonado", dtFinanciamiento.Rows(0)("ultimoabono"))

                            m_Ticket.AgregaTotales("Total Abonado", dtFinanciamiento.Rows(0)("totalabono").ToString)
                            m_Ticket.AgregaTotales("Monto Pendiente", dtFinanciamiento.Rows(0)("totalpendiente").ToString)
                            m_Ticket.LineasGuion()

                        End If

                    End If


                    m_Ticket.TextoIzquierda("Factura de: " & pData.Tables(2).Rows(0)("condicion_venta"))

                    m_Ticket.TextoIzquierda("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))

                    ' And evaluates both sides, and both are harmless on DBNull. ToString gives an
                    ' empty string, which fails the first test.
                    If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString) And pData.Tables(2).Rows(0)("observaciones").ToString.Trim.ToUpper <> "SIN OBSERVACIONES" Then
                        m_Ticket.TextoIzquierda("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                    End If
                    m_Ticket.LineasGuion()

                    'datos de envio
                    m_Ticket.CambioLinea()
                    If dtdatosenvio.Rows.Count > 0 Then
                        m_Ticket.TextoIzquierda("Servicio de entrega")

                        m_Ticket.TextoIzquierda("Dirección del cliente:")
                        m_Ticket.TextoIzquierda(String.Format("{0} - {1}", dtdatosenvio.Rows(0)("nombre_provincia"), dtdatosenvio.Rows(0)("nombre_canton")))
                        m_Ticket.TextoIzquierda(String.Format("{0} - {1}", dtdatosenvio.Rows(0)("nombre_distrito"), dtdatosenvio.Rows(0)("nombre_barrio")))

                        Dim stringDirecciones As String = dtdatosenvio.Rows(0)("sennas").ToString
                        m_Ticket.TextoIzquierda("Señas: ")

                        ' The 40-character split width is the same in both layouts.
                        If stringDirecciones.Length > 40 Then
                            Dim arrayTextos = m_Ticket.TrimText(stringDirecciones, 40)

                            For index = 0 To arrayTextos.Count - 1
                                m_Ticket.TextoIzquierda(LimpiarAcentosTexto(arrayTextos(index)))
                            Next
                        Else
                            m_Ticket.TextoIzquierda(stringDirecciones)
                        End If

                    End If

                    If pReimpresion Then
                        m_Ticket.TextoCentro("*** Reimpresi" & Chr(162) & "n de Tiquete ***")
                    End If
                    m_Ticket.TextoCentro("Gracias por su compra")


                    ' The flag must be exactly the string "1". Any other value, including empty,
                    ' skips this branch.
                    If VariablesLocales.ModoConexion = "CONEXIONLENTA" And VariablesLocales.LeyendaFacturaResolucionConexionLenta = "1" Then
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                        m_Ticket.TextoCentro("de 2019 de la DGTD v.4.3")
                    ElseIf VariablesLocales.ModoConexion = "SINCONEXION" And VariablesLocales.LeyendaFacturaResolucionSinConexion = "1" Then
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                        m_Ticket.TextoCentro("de 2019 de la DGTD v.4.3")
                    ElseIf ConsecutivoMH <> "0" And ConsecutivoMH <> "" Then
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                        m_Ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                        m_Ticket.TextoCentro("de 2019 de la DGTD v.4.3")
                    ElseIf VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                        m_Ticket.CambioLinea()
                        m_Ticket.TextoCentro("R" & Chr(130) & "gimen Simplificado")

                    End If

                    ' The closing sequence matches the narrow layout line for line, ending with
                    ' the contingency disclaimer or four blank feeds before the cut.
                    m_Ticket.CambioLinea()
                    m_Ticket.TextoCentro("Tiquete utilizando Wolksoftware")
                    m_Ticket.TextoCentro("www.wolksoftcr.com")
                    m_Ticket.CambioLinea()

                    If (VariablesLocales.ModoConexion = "SINCONEXION" Or (VariablesLocales.ModoConexion = "CONEXIONLENTA" And Not localBD.CheckForInternetConnection)) And (VariablesLocales.UsuarioRegimen = "Tradicional" Or VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                        m_Ticket.TextoCentro("Este comprobante no puede ser")
                        m_Ticket.TextoCentro("utilizado para fines tributarios")
                        m_Ticket.TextoCentro("por lo cual, no se permite su uso")
                        m_Ticket.TextoCentro("para respaldo de creditos o gastos")
                    Else
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                        m_Ticket.CambioLinea()
                    End If
                    m_Ticket.CambioLinea()

                    m_Ticket.CortaTicket()
            End Select
        Catch ex As Exception
            ' Any failure inside the Try ends here: the cashier sees the full exception text and
            ' CortaTicket is never reached.
            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
