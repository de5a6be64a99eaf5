' Builds a sale ticket from a DataSet of sale tables and writes it line by line into a CreaTicket,
' and separately attaches a demo click handler to every button on a form. PrintTicketRapido first
' takes the header values either from the cached company row in VariablesLocales (offline mode) or
' from the DataSet. It then follows one of two parallel branches, the 58 layout or the wide one,
' always in the same order: header, contingency banner, ticket number or key, sale data, items,
' totals, payment, instalments, conditions, optional address, legends, closing disclaimer and the
' cut. Connection mode, regime, paper size and user name all come from VariablesLocales.
Imports System.Drawing.Printing
Imports System.Management
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports FontAwesome.Sharp

Partial Public Class Utils

    ''' <summary>
    ''' The DataSet must hold tables 0, 1, 2, 4 and 5, and table 3 is never read. A pPagaCon of -1
    ''' hides the payment and change lines, an empty pClave prints the internal ticket number, and
    ''' pReimpresion adds the reprint banner near the end.
    ''' </summary>
    Public Shared Sub PrintTicketRapido(pData As DataSet, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, Optional pReimpresion As Boolean = False)
        Try
        Dim _dtPrinc As DataTable = pData.Tables(0)
        Dim _dtSucursal As DataTable = pData.Tables(4)
        ' IIf evaluates both branches, so a new empty DataTable is built even when "Table6"
        ' exists. An empty table makes the address block further down be skipped.
        Dim _dtDireccion As DataTable = IIf(pData.Tables.Contains("Table6"), pData.Tables("Table6"), New DataTable())
        Dim _dtDetalle As DataTable
        Dim _ticket As New CreaTicket
        Dim _Clave As String = String.Empty
        Dim direccionSucursal As String = ""
        ' Only the exact value "58" selects the narrow layout with the *58 methods. Any other
        ' paper size, including an empty one, falls through to the wide layout in the Else branch.
        Dim tamanoPapel As String = VariablesLocales.TamanoPapel
        Dim nombre_comercial_cliente, nombre_cliente, cedula_cliente, telefono_cliente, correo_cliente, canton_cliente, distrito_cliente, sennas_cliente As String
        Dim localhelp As New SincronizacionLocalHelper

        ' Offline, the header comes from the first row of VariablesLocales.DatosEmpresaImpresion
        ' instead of the DataSet. Only correo and DireccionSucursal go through ToString, so a
        ' DBNull in any of the other columns fails the String assignment and jumps to the Catch.
        If VariablesLocales.ModoConexion = "SINCONEXION" Then
            nombre_comercial_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_comercial_cliente")
            nombre_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_cliente")
            cedula_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("identificacion_cliente")
            telefono_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("telefono")
            correo_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("correo").ToString
            canton_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_canton")
            distrito_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("nombre_distrito")
            sennas_cliente = VariablesLocales.DatosEmpresaImpresion.Rows(0)("sennas")
            direccionSucursal = VariablesLocales.DatosEmpresaImpresion.Rows(0)("DireccionSucursal").ToString
        Else
            ' With a connection, the header values come from row 0 of table 0 and the branch
            ' address from row 0 of table 4, so both tables need at least one row.
            nombre_comercial_cliente = _dtPrinc.Rows(0)("nombre_comercial_cliente")
            nombre_cliente = _dtPrinc.Rows(0)("nombre_cliente")
            cedula_cliente = _dtPrinc.Rows(0)("identificacion_cliente")
            telefono_cliente = _dtPrinc.Rows(0)("telefono")
            correo_cliente = _dtPrinc.Rows(0)("correo").ToString
            canton_cliente = _dtPrinc.Rows(0)("nombre_canton")
            distrito_cliente = _dtPrinc.Rows(0)("nombre_distrito")
            sennas_cliente = _dtPrinc.Rows(0)("sennas")
            direccionSucursal = _dtSucursal.Rows(0)("DireccionSucursal").ToString
        End If

            If tamanoPapel = "58" Then

                If (VariablesLocales.ModoConexion = "SINCONEXION") Then
                    _ticket.TextoCentro58("Comprobante provisional")
                End If

                _ticket.TextoCentro58(nombre_comercial_cliente)
                _ticket.TextoCentro58(nombre_cliente)
                _ticket.TextoCentro58("Ced: " & cedula_cliente & " | Tel: " & telefono_cliente)
                _ticket.TextoCentro58(correo_cliente)
                ' An empty branch address means canton, district and señas from the header are
                ' printed instead, on two lines.
                If direccionSucursal = "" Then
                    _ticket.TextoCentro58(canton_cliente & "," & distrito_cliente)
                    _ticket.TextoCentro58(sennas_cliente)
                Else
                    _ticket.TextoCentro58(_dtSucursal.Rows(0)("DireccionSucursal"))
                End If
                _ticket.CambioLinea()

                ' The banner needs two things: offline mode, or slow mode with no internet found,
                ' and a regime of Tradicional or SimplificadoConHacienda. VB's And/Or don't
                ' short-circuit, so CheckForInternetConnection runs every time this condition is
                ' evaluated, whatever the mode.
                If (((VariablesLocales.ModoConexion = "SINCONEXION") Or ((VariablesLocales.ModoConexion = "CONEXIONLENTA") And (Not localhelp.CheckForInternetConnection()))) And ((VariablesLocales.UsuarioRegimen = "Tradicional") Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda"))) Then
                    _ticket.TextoCentro58("CONTINGENCIA")
                End If

                ' In VB, Nothing compares equal to "" for strings, so a missing or empty key both
                ' become the marker "0". Every later check on "0" then means there is no
                ' electronic key.
                If pClave <> Nothing AndAlso pClave <> "" Then
                    _Clave = pClave
                Else
                    _Clave = "0"
                End If

                ' With the marker, the ticket shows id_facturaPV. With a key, it shows characters
                ' 21–40 as the ticket number and the key split after character 21. A 50-character
                ' key prints its first 21 characters on one line and the other 29 on the next. Any
                ' key shorter than 50 characters makes Substring throw and ends in the Catch.
                If _Clave = "0" Then
                    _ticket.TextoCentro58("Tiquete N" & Chr(248) & ": " & _dtPrinc.Rows(0)("id_facturaPV").ToString)
                Else
                    _ticket.TextoCentro58("Tiquete Electr" & Chr(162) & "nico:")
                    _ticket.TextoCentro58(_Clave.Substring(21, 20))
                    _ticket.TextoCentro58("Clave Num" & Chr(130) & "rica:")
                    _ticket.TextoCentro58(_Clave.Substring(0, 21))
                    _ticket.TextoCentro58(_Clave.Substring(21, 29))
                End If
                _ticket.CambioLinea()
                _ticket.TextoIzquierda58("Fecha " & Date.Today)
                _ticket.TextoIzquierda58("Hora:" & Now.ToLongTimeString())
                ' The CPU id from getCPU_ID and the invoice id are joined by a hyphen.
                _ticket.TextoIzquierda58("No CPU:" & getCPU_ID() & "-" & _dtPrinc.Rows(0)("id_facturaPV").ToString())
                _ticket.TextoIzquierda58("Sucursal:" & _dtPrinc.Rows(0)("sucursal").ToString())
                _ticket.TextoIzquierda58("Terminal:" & _dtPrinc.Rows(0)("nro_terminal").ToString())
                _ticket.TextoIzquierda58("Atendido por: " & VariablesLocales.NombreUsuario)
                _ticket.TextoIzquierda58("Cliente: " + _dtPrinc.Rows(0)("cliente"))

                _ticket.CambioLinea()
                _ticket.EncabezadoVenta58()
                _ticket.LineasGuion58()

                ' Table 1 holds one row per sold item. The description, quantity and line total of
                ' each row go to AgregaArticulo58 in table order.
                _dtDetalle = pData.Tables(1)

                If _dtDetalle.Rows.Count > 0 Then
                    For Each row As DataRow In _dtDetalle.Rows
                        _ticket.AgregaArticulo58(row("descripcion_producto"), row("cantidad"), row("monto_total_linea"))
                    Next
                End If

                _ticket.LineasGuion58()
                ' All four totals come from row 0 of table 2, which also supplies the sale
                ' condition, payment method and notes below.
                _ticket.AgregaTotales58("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                _ticket.AgregaTotales58("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                _ticket.AgregaTotales58("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                _ticket.AgregaTotales58("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))
                _ticket.LineasGuion58()
                ' -1 is the value that turns off the "Paga con"/"Su cambio" lines. Any other
                ' amount, zero included, prints them with pVuelto as the change.
                If Convert.ToDouble(pPagaCon) <> "-1" Then
                    _ticket.AgregaTotales58("Paga con", Convert.ToDouble(pPagaCon))
                    _ticket.AgregaTotales58("Su cambio", Convert.ToDouble(pVuelto))
                    _ticket.LineasGuion58()
                End If

                ' Table 5 must exist even when empty. An empty table simply skips the instalment
                ' block.
                Dim dtRowAbono As DataTable = pData.Tables(5)

                If dtRowAbono.Rows.Count > 0 Then
                    ' Each value is converted from its text to Decimal, so a DBNull, which becomes
                    ' an empty string, fails the conversion and ends in the Catch.
                    Dim totalpendiente As Decimal = dtRowAbono.Rows(0)("totalpendiente").ToString()
                    Dim totalabono As Decimal = dtRowAbono.Rows(0)("totalabono").ToString()
                    Dim ultimoabono As Decimal = dtRowAbono.Rows(0)("ultimoabono").ToString()

                    ' The paid and pending lines are shown only while a balance is still owed.
                    ' With totalpendiente at 0 or below, nothing is added and no dashed line is
                    ' drawn.
                    If totalpendiente > 0 Then
                        _ticket.AgregaTotales58("Monto Abonado", dtRowAbono.Rows(0)("ultimoabono"))
                        _ticket.AgregaTotales58("Total Abonado", dtRowAbono.Rows(0)("totalabono").ToString())
                        _ticket.AgregaTotales58("Monto Pendiente", dtRowAbono.Rows(0)("totalpendiente").ToString())
                        _ticket.LineasGuion58()
                    End If

                End If
                _ticket.TextoIzquierda58("Factura de: " & pData.Tables(2).Rows(0)("condicion_venta"))
                _ticket.TextoIzquierda58("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))
                ' Notes are printed unless they are empty or read "SIN OBSERVACIONES" after
                ' trimming and upper-casing. So " sin observaciones " is hidden too.
                If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString()) And pData.Tables(2).Rows(0)("observaciones").ToString().Trim().ToUpper() <> "SIN OBSERVACIONES" Then
                    _ticket.TextoIzquierda58("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                End If
                _ticket.LineasGuion58()
                _ticket.CambioLinea()

                'Se validan los datos opcionales de la direccion
                If _dtDireccion.Rows.Count > 0 Then

                    ' Province/canton and district/neighbourhood from the optional address table
                    ' each take one line, built from row 0.
                    _ticket.TextoIzquierda58($"{ _dtDireccion.Rows(0)("nombre_provincia")} - { _dtDireccion.Rows(0)("nombre_canton")}")
                    _ticket.TextoIzquierda58($"{ _dtDireccion.Rows(0)("nombre_distrito")} - { _dtDireccion.Rows(0)("nombre_barrio")}")
                    'Validamos que las señas se impriman con espaciado si superan los 40 caracteres.
                    Dim sennas = _dtDireccion.Rows(0)("sennas").ToString
                    _ticket.TextoIzquierda58("Señas: ")
                    ' Señas longer than 40 characters are split by TrimText into pieces. Each
                    ' piece is passed through Utils.LimpiarAcentosTexto before printing, while
                    ' shorter señas are printed unchanged on one line.
                    If sennas.Length > 40 Then
                        Dim rows = _ticket.TrimText(sennas, 40)
                        For i As Integer = 0 To rows.Count - 1
                            _ticket.TextoIzquierda58(Utils.LimpiarAcentosTexto(rows(i)))
                        Next
                    Else
                        _ticket.TextoIzquierda58(sennas)
                    End If
                End If
                ' The reprint banner goes above the thank-you line only when the caller asks for
                ' it.
                If pReimpresion Then _ticket.TextoCentro58("*** Reimpresi" & Chr(162) & "n de Tiquete ***")
                _ticket.TextoCentro58("Gracias por su compra")

                ' Only the first matching branch prints. The order is: slow mode with its flag at
                ' "1", then offline with its flag at "1", then any real electronic key, then the
                ' SimplificadoConHacienda regime line. For example, offline with the flag at "0"
                ' but with a key still prints the resolution through the third branch.
                If (VariablesLocales.ModoConexion = "CONEXIONLENTA") And (VariablesLocales.LeyendaFacturaResolucionConexionLenta = "1") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                    _ticket.TextoCentro58("del 20 de junio ")
                    _ticket.TextoCentro58("de 2019 de la DGTD v.4.3")

                ElseIf (VariablesLocales.ModoConexion = "SINCONEXION") And (VariablesLocales.LeyendaFacturaResolucionSinConexion = "1") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                    _ticket.TextoCentro58("del 20 de junio ")
                    _ticket.TextoCentro58("de 2019 de la DGTD v.4.3")
                ElseIf (_Clave <> "0") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro58("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro58("N" & Chr(248) & " DGT-R-033-2019")
                    _ticket.TextoCentro58("del 20 de junio ")
                    _ticket.TextoCentro58("de 2019 de la DGTD v.4.3")
                ElseIf (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro58("R" & Chr(130) & "gimen Simplificado")
                End If

                _ticket.CambioLinea()
                _ticket.TextoCentro58("Tiquete utilizando Wolksoftware")
                _ticket.TextoCentro58("www.Fentabex.example")
                _ticket.CambioLinea()

                ' The condition matches the contingency banner above, and the connectivity check
                ' is run again here. When it holds, the four-line tax disclaimer is printed;
                ' otherwise four blank lines are fed in its place.
                If ((VariablesLocales.ModoConexion = "SINCONEXION") Or ((VariablesLocales.ModoConexion = "CONEXIONLENTA") And (Not localhelp.CheckForInternetConnection()))) And ((VariablesLocales.UsuarioRegimen = "Tradicional") Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda")) Then
                    _ticket.TextoCentro58("Este comprobante no puede ser")
                    _ticket.TextoCentro58("utilizado para fines tributarios")
                    _ticket.TextoCentro58("por lo cual, no se permite su uso")
                    _ticket.TextoCentro58("para respaldo de creditos o gastos")
                Else
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                End If
                _ticket.CambioLinea()
                ' CortaTicket is the last call on the ticket in this layout. An exception earlier
                ' in the method skips it.
                _ticket.CortaTicket()
            Else
                If (VariablesLocales.ModoConexion = "SINCONEXION") Then
                    _ticket.TextoCentro("Comprobante provisional")
                End If

                _ticket.TextoCentro(nombre_comercial_cliente)
                _ticket.TextoCentro(nombre_cliente)
                _ticket.TextoCentro("Ced: " & cedula_cliente & " | Tel: " & telefono_cliente)
                _ticket.TextoCentro(correo_cliente)
                If direccionSucursal = "" Then
                    _ticket.TextoCentro(canton_cliente & "," & distrito_cliente)
                    _ticket.TextoCentro(sennas_cliente)
                Else
                    _ticket.TextoCentro(_dtSucursal.Rows(0)("DireccionSucursal"))
                End If
                _ticket.CambioLinea()

                If (((VariablesLocales.ModoConexion = "SINCONEXION") Or ((VariablesLocales.ModoConexion = "CONEXIONLENTA") And (Not localhelp.CheckForInternetConnection()))) And ((VariablesLocales.UsuarioRegimen = "Tradicional") Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda"))) Then
                    _ticket.TextoCentro("CONTINGENCIA")
                End If

                ' Same rule as the narrow layout: Nothing or "" becomes "0", the marker for
                ' printing the internal number.
                If pClave <> Nothing AndAlso pClave <> "" Then
                    _Clave = pClave
                Else
                    _Clave = "0"
                End If

                ' The key is split exactly as in the narrow layout, so it also needs at least 50
                ' characters.
                If _Clave = "0" Then
                    _ticket.TextoCentro("Tiquete N" & Chr(248) & ": " & _dtPrinc.Rows(0)("id_facturaPV").ToString)
                Else
                    _ticket.TextoCentro("Tiquete Electr" & Chr(162) & "nico:")
                    _ticket.TextoCentro(_Clave.Substring(21, 20))
                    _ticket.TextoCentro("Clave Num" & Chr(130) & "rica:")
                    _ticket.TextoCentro(_Clave.Substring(0, 21))
                    _ticket.TextoCentro(_Clave.Substring(21, 29))
                End If
                _ticket.CambioLinea()
                ' TextoExtremos puts the date at one edge and the time at the other on a single
                ' line.
                _ticket.TextoExtremos("Fecha " & Date.Today, "Hora:" & Now.ToLongTimeString())
                _ticket.TextoIzquierda("No CPU:" & getCPU_ID() & "-" & _dtPrinc.Rows(0)("id_facturaPV").ToString())
                _ticket.TextoIzquierda("Sucursal:" & _dtPrinc.Rows(0)("sucursal").ToString())
                _ticket.TextoIzquierda("Terminal:" & _dtPrinc.Rows(0)("nro_terminal").ToString())
                _ticket.TextoIzquierda("Atendido por: " & VariablesLocales.NombreUsuario)
                _ticket.TextoIzquierda("Cliente: " + _dtPrinc.Rows(0)("cliente"))

                _ticket.CambioLinea()
                _ticket.EncabezadoVenta()
                _ticket.LineasGuion()

                _dtDetalle = pData.Tables(1)

                If _dtDetalle.Rows.Count > 0 Then
                    For Each row As DataRow In _dtDetalle.Rows
                        _ticket.AgregaArticulo(row("descripcion_producto"), row("cantidad"), row("monto_total_linea"))
                    Next
                End If

                _ticket.LineasGuion()
                _ticket.AgregaTotales("SubTotal", pData.Tables(2).Rows(0)("total_venta"))
                _ticket.AgregaTotales("Imp.IVA", pData.Tables(2).Rows(0)("total_impuesto"))
                _ticket.AgregaTotales("Desc.", pData.Tables(2).Rows(0)("total_descuentos"))
                _ticket.AgregaTotales("TOTAL", pData.Tables(2).Rows(0)("total_comprobante"))
                _ticket.LineasGuion()
                ' -1 again turns off the payment and change lines.
                If Convert.ToDouble(pPagaCon) <> "-1" Then
                    _ticket.AgregaTotales("Paga con", Convert.ToDouble(pPagaCon))
                    _ticket.AgregaTotales("Su cambio", Convert.ToDouble(pVuelto))
                    _ticket.LineasGuion()
                End If

                Dim dtRowAbono As DataTable = pData.Tables(5)

                If dtRowAbono.Rows.Count > 0 Then
                    ' These conversions fail on empty or null values just as in the narrow layout,
                    ' ending in the Catch.
                    Dim totalpendiente As Decimal = dtRowAbono.Rows(0)("totalpendiente").ToString()
                    Dim totalabono As Decimal = dtRowAbono.Rows(0)("totalabono").ToString()
                    Dim ultimoabono As Decimal = dtRowAbono.Rows(0)("ultimoabono").ToString()

                    If totalpendiente > 0 Then
                        _ticket.AgregaTotales("Monto Abonado", dtRowAbono.Rows(0)("ultimoabono"))
                        _ticket.AgregaTotales("Total Abonado", dtRowAbono.Rows(0)("totalabono").ToString())
                        _ticket.AgregaTotales("Monto Pendiente", dtRowAbono.Rows(0)("totalpendiente").ToString())
                        _ticket.LineasGuion()
                    End If

                End If
                _ticket.TextoIzquierda("Factura de: " & pData.Tables(2).Rows(0)("condicion_venta"))
                _ticket.TextoIzquierda("Medio de Pago: " & pData.Tables(2).Rows(0)("medio_pago"))
                ' Empty notes and "SIN OBSERVACIONES" in any case or spacing are left out.
                If Not String.IsNullOrEmpty(pData.Tables(2).Rows(0)("observaciones").ToString()) And pData.Tables(2).Rows(0)("observaciones").ToString().Trim().ToUpper() <> "SIN OBSERVACIONES" Then
                    _ticket.TextoIzquierda("Observaciones: " & pData.Tables(2).Rows(0)("observaciones"))
                End If
                _ticket.LineasGuion()
                _ticket.CambioLinea()

                'Se validan los datos opcionales de la direccion
                If _dtDireccion.Rows.Count > 0 Then

                    _ticket.TextoIzquierda($"{ _dtDireccion.Rows(0)("nombre_provincia")} - { _dtDireccion.Rows(0)("nombre_canton")}")
                    _ticket.TextoIzquierda($"{ _dtDireccion.Rows(0)("nombre_distrito")} - { _dtDireccion.Rows(0)("nombre_barrio")}")
                    'Validamos que las señas se impriman con espaciado si superan los 40 caracteres.
                    Dim sennas = _dtDireccion.Rows(0)("sennas").ToString
                    _ticket.TextoIzquierda("Señas: ")
                    ' Señas over 40 characters are split with TrimText and each piece goes through
                    ' LimpiarAcentosTexto, as in the narrow layout.
                    If sennas.Length > 40 Then
                        Dim rows = _ticket.TrimText(sennas, 40)
                        For i As Integer = 0 To rows.Count - 1
                            _ticket.TextoIzquierda(Utils.LimpiarAcentosTexto(rows(i)))
                        Next
                    Else
                        _ticket.TextoIzquierda(sennas)
                    End If
                End If
                If pReimpresion Then _ticket.TextoCentro("*** Reimpresi" & Chr(162) & "n de Tiquete ***")
                _ticket.TextoCentro("Gracias por su compra")

                ' The legend priority is the same as in the narrow layout: slow-mode flag, offline
                ' flag, electronic key, then the regime line.
                If (VariablesLocales.ModoConexion = "CONEXIONLENTA") And (VariablesLocales.LeyendaFacturaResolucionConexionLenta = "1") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                    _ticket.TextoCentro("de 2019 de la DGTD v.4.3")

                ElseIf (VariablesLocales.ModoConexion = "SINCONEXION") And (VariablesLocales.LeyendaFacturaResolucionSinConexion = "1") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                    _ticket.TextoCentro("de 2019 de la DGTD v.4.3")
                ElseIf (_Clave <> "0") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro("Autorizado mediante resoluci" & Chr(162) & "n ")
                    _ticket.TextoCentro("N" & Chr(248) & " DGT-R-033-2019 del 20 de junio ")
                    _ticket.TextoCentro("de 2019 de la DGTD v.4.3")
                ElseIf (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda") Then
                    _ticket.CambioLinea()
                    _ticket.TextoCentro("R" & Chr(130) & "gimen Simplificado")
                End If

                _ticket.CambioLinea()
                _ticket.TextoCentro("Tiquete utilizando Wolksoftware")
                _ticket.TextoCentro("www.Fentabex.example")
                _ticket.CambioLinea()

                ' The disclaimer condition is re-evaluated, including a fresh connectivity check,
                ' and four blank lines are used when it fails.
                If ((VariablesLocales.ModoConexion = "SINCONEXION") Or ((VariablesLocales.ModoConexion = "CONEXIONLENTA") And (Not localhelp.CheckForInternetConnection()))) And ((VariablesLocales.UsuarioRegimen = "Tradicional") Or (VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda")) Then
                    _ticket.TextoCentro("Este comprobante no puede ser")
                    _ticket.TextoCentro("utilizado para fines tributarios")
                    _ticket.TextoCentro("por lo cual, no se permite su uso")
                    _ticket.TextoCentro("para respaldo de creditos o gastos")
                Else
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                    _ticket.CambioLinea()
                End If
                _ticket.CambioLinea()
                _ticket.CortaTicket()
            End If
        Catch ex As Exception
            ' Any exception in the method, such as a missing table, a short key or a failed
            ' conversion, shows its full text in a message box. The remaining steps, including the
            ' cut, are skipped.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starting from the form itself, GetNextControl walks the controls forward in tab order until
    ''' it returns Nothing. ButtonClicked is attached to every Button it meets, and calling this
    ''' twice on one form attaches the handler twice, so one click then shows two messages.
    ''' </summary>
    Friend Shared Sub HandlerClickEvent(frm As Form)
        Dim control As Control = frm.GetNextControl(frm, True)
        Do Until control Is Nothing
            If TypeOf control Is Button Then
                AddHandler control.Click, AddressOf ButtonClicked
            End If
            control = frm.GetNextControl(control, True)
        Loop
    End Sub

    ''' <summary>
    ''' Ignores the sender and shows the same fixed message for whichever button was clicked.
    ''' </summary>
    Private Shared Sub ButtonClicked(sender As Object, e As EventArgs)
        MessageBox.Show("Button clicked")
    End Sub

End Class
