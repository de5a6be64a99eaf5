' Fetches the data for a general cash-register closing through a shared web-service client, prints
' it as a ticket, and also offers helpers to read one client configuration value and to open the
' cash drawer. ObtenerInformacionCierreGenral returns the DataSet that PrintTicketCierreGeneral
' reads as three tables: client data, branch and terminal data, and per-account movement detail.
' The printing method picks its layout from the shared TamanoPapel setting, using the narrow *58
' calls of CreaTicket for "58" and the wide calls otherwise. Service failures and printing
' failures are shown in message boxes instead of being passed back to callers.
Imports System.Net.Sockets
Imports System.Drawing.Printing
Imports System.ServiceModel

Partial Public Class Utils

    ''' <summary>
    ''' Needs at least three tables in pData, and row 0 in the first two. A missing table or row
    ''' raises inside the Try, goes to the message box and leaves the ticket partly built. The
    ''' totals arrive already computed and are only formatted with "N2": 1234.5 prints as 1,234.50
    ''' under a culture that uses comma grouping and a dot decimal.
    ''' </summary>
    Public Shared Sub PrintTicketCierreGeneral(pData As DataSet, fechaini As Date, montcierre As Decimal, saldocaja As Decimal, balance As Decimal, apertur As Decimal, totalgasto As Decimal, totalventas As Decimal, Optional pReimpresion As Boolean = False)
        Dim odt As DataTable = pData.Tables(0)
        Dim odtSucursal As DataTable = pData.Tables(1)
        Dim oDetalledt As DataTable
        Dim ticket As CreaTicket = New CreaTicket
        Dim sTermica = String.Empty
        ' Only the exact string "58" selects the narrow layout. "80", an empty value or any other
        ' text falls to Case Else.
        Dim sTamanoPapel As String = TamanoPapel
        Try
            Select Case sTamanoPapel
                Case "58"
                    ticket.TextoCentro58("*** Cierre de Caja General ***")
                    ticket.TextoCentro58(odt.Rows(0).Item("nombre_comercial_cliente"))
                    ' The branch address takes precedence over the client address. When it is
                    ' empty or DBNull, whose ToString is an empty string, the canton, district and
                    ' "sennas" from table 0 are printed instead.
                    If odtSucursal.Rows(0).Item("DireccionSucursal").ToString = "" Then
                        ticket.TextoCentro58(odt.Rows(0).Item("nombre_canton") + "," + odt.Rows(0).Item("nombre_distrito"))
                        ticket.TextoCentro58(odt.Rows(0).Item("sennas"))
                    Else
                        ticket.TextoCentro58(odtSucursal.Rows(0).Item("DireccionSucursal"))
                    End If
                    ticket.CambioLinea()
                    ' The first date and time pair is the opening moment passed in as fechaini.
                    ' The second pair is the date and time when the ticket is printed.
                    ticket.TextoIzquierda58("Fecha:" & fechaini.ToShortDateString)
                    ticket.TextoIzquierda58("Hora:" & fechaini.ToLongTimeString)
                    ticket.TextoIzquierda58("Fecha:" & Date.Today)
                    ticket.TextoIzquierda58("Hora:" & Now.ToLongTimeString)
                    ' The CPU identifier is joined to the branch location name with a hyphen, so
                    ' the ticket shows which machine printed it.
                    ticket.TextoIzquierda58("No CPU:" + getCPU_ID() + "-" + odtSucursal.Rows(0).Item("nom_localizacion").ToString)
                    ticket.TextoIzquierda58("Sucursal:" + odtSucursal.Rows(0).Item("sucursal").ToString)
                    ticket.TextoIzquierda58("Terminal:" + odtSucursal.Rows(0).Item("nro_terminal").ToString)
                    ticket.TextoIzquierda58("Usuario: " & odtSucursal.Rows(0).Item("cedula").ToString)
                    ticket.CambioLinea()

                    oDetalledt = pData.Tables(2)
                    ticket.LineasGuion58()
                    If oDetalledt.Rows.Count > 0 Then
                        ' On narrow paper each detail row takes four lines plus a star separator:
                        ' the account and channel, the count, the inflows (E) and the outflows
                        ' (S). The wide layout puts the last three on one line.
                        For Each t As DataRow In oDetalledt.Rows
                            ticket.AgregaDOSNOMBRE58(t.Item("Cuenta"), t.Item("Canal"))
                            ticket.TextoIzquierda58("Cant: " & t.Item("Cant transacciones").ToString)
                            ticket.TextoIzquierda58(" E: " & CDec(t.Item("Entrada")).ToString("N2"))
                            ticket.TextoIzquierda58(" S: " & CDec(t.Item("Salida")).ToString("N2"))
                            ticket.TextoCentro58("* * * * *")
                        Next
                    End If
                    ticket.LineasGuion58()
                    ticket.AgregaTotales58("E: Ventas:", totalventas.ToString("N2"))
                    ticket.AgregaTotales58("S: Salidas:", totalgasto.ToString("N2"))
                    ticket.AgregaTotales58("Apertura:", apertur.ToString("N2"))
                    ticket.AgregaTotales58("Saldo:", saldocaja.ToString("N2"))
                    ticket.AgregaTotales58("Monto Caja:", montcierre.ToString("N2"))
                    ticket.AgregaTotales58("Balance", balance.ToString("N2"))
                    ticket.LineasGuion58()
                    ' A reprint switches to large text before its banner, so the reprint can be
                    ' told apart from the first printing of the closing.
                    If pReimpresion Then
                        ticket.TextoGrande()
                        ticket.TextoCentro58("*** Reimpresi" & Chr(162) & "n de cierre ***")
                    Else
                        ticket.TextoCentro58("CIERRE DE CAJA")
                    End If
                    ticket.TextoCentro58("John 3:16")
                    ticket.TextoCentro58("www.soporte-tpv.example")
                    ' CortaTicket is the last call in both layouts and closes the ticket.
                    ticket.CortaTicket()
                Case Else
                    ticket.TextoCentro("*** Cierre de Caja General ***")
                    ticket.TextoCentro(odt.Rows(0).Item("nombre_comercial_cliente"))
                    If odtSucursal.Rows(0).Item("DireccionSucursal").ToString = "" Then
                        ticket.TextoCentro(odt.Rows(0).Item("nombre_canton") + "," + odt.Rows(0).Item("nombre_distrito"))
                        ticket.TextoCentro(odt.Rows(0).Item("sennas"))
                    Else
                        ticket.TextoCentro(odtSucursal.Rows(0).Item("DireccionSucursal"))
                    End If
                    ticket.CambioLinea()
                    ticket.TextoExtremos("Fecha:" & fechaini.ToShortDateString, "Hora:" & fechaini.ToLongTimeString)
                    ticket.TextoExtremos("Fecha:" & Date.Today, "Hora:" & Now.ToLongTimeString)
                    ticket.TextoIzquierda("No CPU:" + getCPU_ID() + "-" + odtSucursal.Rows(0).Item("nom_localizacion").ToString)
                    ticket.TextoIzquierda("Sucursal:" + odtSucursal.Rows(0).Item("sucursal").ToString)
                    ticket.TextoIzquierda("Terminal:" + odtSucursal.Rows(0).Item("nro_terminal").ToString)
                    ticket.TextoIzquierda("Usuario: " & odtSucursal.Rows(0).Item("cedula").ToString)
                    ticket.CambioLinea()

                    oDetalledt = pData.Tables(2)
                    ticket.LineasGuion()
                    If oDetalledt.Rows.Count > 0 Then
                        For Each t As DataRow In oDetalledt.Rows
                            ticket.AgregaDOSNOMBRE(t.Item("Cuenta"), t.Item("Canal"))
                            ' Count, inflows and outflows share one line here because the wide
                            ' paper has room for all three.
                            ticket.TextoIzquierda("Cant: " & t.Item("Cant transacciones").ToString & " E: " & CDec(t.Item("Entrada")).ToString("N2") & " S: " & CDec(t.Item("Salida")).ToString("N2"))
                        Next
                    End If
                    ticket.LineasGuion()
                    ticket.AgregaTotales("E: Ventas:", totalventas.ToString("N2"))
                    ticket.AgregaTotales("S: Salidas:", totalgasto.ToString("N2"))
                    ticket.AgregaTotales("Apertura:", apertur.ToString("N2"))
                    ticket.AgregaTotales("Saldo:", saldocaja.ToString("N2"))
                    ticket.AgregaTotales("Monto Caja:", montcierre.ToString("N2"))
                    ticket.AgregaTotales("Balance", balance.ToString("N2"))
                    ticket.LineasGuion()
                    If pReimpresion Then
                        ticket.TextoGrande()
                        ticket.TextoCentro("*** Reimpresi" & Chr(162) & "n de cierre ***")
                    Else
                        ticket.TextoCentro("CIERRE DE CAJA")
                    End If
                    ticket.TextoCentro("John 3:16")
                    ticket.TextoCentro("www.soporte-tpv.example")
                    ticket.CortaTicket()
            End Select
        Catch ex As Exception
            ' No exception is rethrown, so a caller cannot tell whether the ticket was printed.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' If a timeout, fault or communication error occurs, an empty DataSet is returned. A caller
    ''' must check its tables before calling PrintTicketCierreGeneral, which reads Tables(0) to
    ''' Tables(2). Any other exception type reaches the caller.
    ''' </summary>
    Public Shared Function ObtenerInformacionCierreGenral(pClienteWS As Integer, Fecha_ini As String, UsuarioCierre As String, ZonaHoraria As String) As DataSet

        ' wc holds the reference that the handlers below abort.
        Dim wc = FentabexToolsServiceClientInstance.Instancia

        Dim dtDatos As New DataSet
        Try
            With FentabexToolsServiceClientInstance.Instancia
                Dim cliente = String.Empty
                dtDatos = .ProcesoImprimirTicketCierreGeneral(pClienteWS, Fecha_ini, UsuarioCierre, ZonaHoraria)
            End With
        Catch [timeEx] As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Abort tears down the client channel at once rather than closing it gracefully, as a
            ' faulted WCF channel requires.
            wc.Abort()
        Catch [faultEx] As FaultException
            ' FaultException derives from CommunicationException, so this handler has to stay
            ' above the broader one that follows.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            wc.Abort()
        Catch [comEx] As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            wc.Abort()
        End Try
        Return dtDatos

    End Function

    ''' <summary>
    ''' The company data rows are scanned for those whose atributo equals configuracion. If several
    ''' rows match, the last one wins. If none match, or if valor is DBNull, an empty string is
    ''' returned. Errors from the service call are not caught here.
    ''' </summary>
    Public Shared Function ObtenerConfigCliente(id_cliente_ws As Integer, configuracion As String) As String

        Dim wc = FentabexToolsServiceClientInstance.Instancia

        Dim dtDatosEmpresa As New DataTable
        Dim retorno As String = ""
        dtDatosEmpresa = wc.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

        For Each row As DataRow In dtDatosEmpresa.Rows
            ' The IsDBNull check comes first because AndAlso stops on it, which keeps a DBNull
            ' atributo out of the comparison.
            If Not IsDBNull(row("atributo")) AndAlso row("atributo") = configuracion Then
                retorno = IIf(IsDBNull(row("valor")), "", row("valor").ToString)
            End If
        Next

        Return retorno

    End Function

    ''' <summary>
    ''' Each call creates its own CreaTicket just to send the drawer-open command.
    ''' </summary>
    Public Shared Sub AbrirCajon()
        Dim ImprimeTicket As New CreaTicket
        ImprimeTicket.AbreCajon()
    End Sub

End Class
