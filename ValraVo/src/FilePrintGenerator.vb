''' <summary>
''' Builds receipt lines as plain text and sends each one to a raw printer through
''' RawPrinterHelper.SendStringToPrinter as soon as it is built, so lines print in the order the
''' methods are called and nothing is buffered between calls. Methods without the 58 suffix lay out
''' 40 columns and those with it lay out 32; text that is too long is cut, and spaces are added for
''' centre, right and two-edge alignment. Methods without a printer parameter write to the printer
''' stored in impresora, while the P2 variants take the target printer on each call. The line
''' builders share the ticket, parte1 and parte2 fields as scratch space, so concurrent calls on one
''' instance would overwrite each other's lines. Print-mode commands such as TextoGrande stay active
''' until they are reset, and a receipt ends with one of the CortaTicket methods.
''' </summary>
Public Class FilePrintGenerator
    ''' <summary>
    ''' Scratch buffer for the line being built; each method that uses it overwrites or clears it
    ''' before sending, so text never carries over from one call to the next.
    ''' </summary>
    Protected ticket As String = ""
    ''' <summary>
    ''' Read once when the instance is created, so a later change to
    ''' VariablesLocales.NombreImpresora does not redirect an instance that already exists.
    ''' </summary>
    Protected impresora As String = VariablesLocales.NombreImpresora
    ''' <summary>
    ''' Hold the truncated pieces of the current line and are only meaningful inside a single call.
    ''' </summary>
    Protected parte1 As String
    Protected parte2 As String

    Public Sub CambioLinea()
        ticket = vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub LineasGuion()
        ticket = "----------------------------------------" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    ''' <summary>
    ''' The 58 variants draw 32 characters, filling exactly the narrow layout's width, while the
    ''' unsuffixed ones draw 40.
    ''' </summary>
    Public Sub LineasGuion58()
        ticket = "--------------------------------" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub LineasAsterisco()
        ticket = "****************************************" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub LineasAsterisco58()
        ticket = "********************************" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    Public Sub LineasIgual()
        ticket = "========================================" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub LineasIgual58()
        ticket = "================================" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    ''' <summary>
    ''' Sends ESC E followed by pMode as it is, so the caller must supply the mode character itself;
    ''' nothing visible is printed.
    ''' </summary>
    Public Sub TextoEnfatizar(ByVal pMode As String)
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(27) & "E" & pMode)
    End Sub

    Public Sub TextoGrande()
        ' Sets the ESC ! print-mode byte to 16; this applies to every following line until
        ' TextoNormal sends 0.
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(27) & Chr(33) & Chr(16))
    End Sub

    Public Sub TextoNormal() 'Ahy que regresarlo a la normalidad
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(27) & Chr(33) & Chr(0))
    End Sub

    Public Sub TextoCentro(par1 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        ' Text longer than the width keeps only its first 40 characters; Remove drops everything
        ' from index 40 to the end.
        If num > 40 Then
            i = num - 40
            parte1 = par1.Remove(40, i)
        Else
            parte1 = par1
        End If
        ' The / operator gives a Double that is rounded to even when stored in an Integer: a
        ' 5-character text gives 17.5, which becomes 18 leading spaces, and a 7-character text
        ' gives 16.5, which becomes 16.
        num = (40 - parte1.Length) / 2
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub TextoCentro58(par1 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 32 Then
            i = num - 32
            parte1 = par1.Remove(32, i)
        Else
            parte1 = par1
        End If
        num = (32 - parte1.Length) / 2
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    ''' <summary>
    ''' The impresora parameter shadows the field, so the text goes to the named printer and not to
    ''' the default printer; any exception makes the result False.
    ''' </summary>
    Public Function ImprimirDirecto(texto As String, impresora As String) As Boolean
        Try
            ' Replaces the two-character sequence backslash-n with a real line feed, so callers
            ' can mark line breaks in plain strings.
            texto = texto.Replace("\n", vbLf)
            Dim resp As Boolean = RawPrinterHelper.SendStringToPrinter(impresora, texto)
            ' The cut is sent even when the send reported failure, and the result of the cut is
            ' not part of the return value.
            CortaTicketImpresora(impresora)
            Return resp
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints par1 flush left and par2 flush right on one 40-column line, with each side cut to 18
    ''' characters so that at least 4 spaces separate them.
    ''' </summary>
    Public Sub TextoExtremos(par1 As String, par2 As String)
        Dim num As Integer
        Dim i As Integer
        ' primera parte
        num = par1.Length
        If num > 18 Then
            i = num - 18
            parte1 = par1.Remove(18, i)
        Else
            parte1 = par1
        End If
        ticket = parte1
        ' Segunda parte
        num = par2.Length
        If num > 18 Then
            i = num - 18
            parte2 = par2.Remove(18, i)
        Else
            parte2 = par2
        End If
        ' For example, "TOTAL" (5) and "123.45" (6) give 40 - 11 = 29 spaces, so the amount ends
        ' at column 40.
        num = 40 - (parte1.Length + parte2.Length)
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte2 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    ''' <summary>
    ''' Same layout for 32 columns: each side is cut to 15 characters, which leaves a gap of at
    ''' least 2 spaces.
    ''' </summary>
    Public Sub TextoExtremos58(par1 As String, par2 As String)
        Dim num As Integer
        Dim i As Integer
        ' primera parte
        num = par1.Length
        If num > 15 Then
            i = num - 15
            parte1 = par1.Remove(15, i)
        Else
            parte1 = par1
        End If
        ticket = parte1
        ' Segunda parte
        num = par2.Length
        If num > 15 Then
            i = num - 15
            parte2 = par2.Remove(15, i)
        Else
            parte2 = par2
        End If
        num = 32 - (parte1.Length + parte2.Length)
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte2 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    ''' <summary>
    ''' Only truncates the text to 40 characters; it adds no padding, so shorter text simply ends
    ''' early on the line.
    ''' </summary>
    Public Sub TextoIzquierda(par1 As String)
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 40 Then
            i = num - 40
            parte1 = par1.Remove(40, i)
        Else
            parte1 = par1
        End If
        ticket = parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub TextoIzquierda58(par1 As String)
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 32 Then
            i = num - 32
            parte1 = par1.Remove(32, i)
        Else
            parte1 = par1
        End If
        ticket = parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub


    ''' <summary>
    ''' Pads on the left so the text ends at column 40.
    ''' </summary>
    Public Sub TextoDerecha(par1 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 40 Then
            i = num - 40
            parte1 = par1.Remove(40, i)
        Else
            parte1 = par1
        End If
        ' For example, "Gracias" (7) gets 33 spaces first; when par1 is longer than 40, num is
        ' negative, the loop does not run, and the first 40 characters print flush left.
        num = 40 - par1.Length
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub TextoDerecha58(par1 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 32 Then
            i = num - 32
            parte1 = par1.Remove(32, i)
        Else
            parte1 = par1
        End If
        num = 32 - par1.Length
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    ''' <summary>
    ''' Sends a feed of 9 lines and then ESC m for a partial cut; the feed goes first so the last
    ''' printed lines are moved forward before the cut.
    ''' </summary>
    Public Sub CortaTicket()
        Dim cortaparcial, avance As String
        cortaparcial = Chr(27) & Chr(109)
        avance = Chr(27) & Chr(100) & Chr(9)
        RawPrinterHelper.SendStringToPrinter(impresora, avance)
        RawPrinterHelper.SendStringToPrinter(impresora, cortaparcial)
    End Sub

    ''' <summary>
    ''' Same feed-and-cut sequence as CortaTicket but aimed at the given printer; ImprimirDirecto
    ''' uses it after sending its text.
    ''' </summary>
    Public Sub CortaTicketImpresora(impresoraCorta As String)
        Dim cortaparcial, avance As String
        cortaparcial = Chr(27) & Chr(109)
        avance = Chr(27) & Chr(100) & Chr(9)
        RawPrinterHelper.SendStringToPrinter(impresoraCorta, avance)
        RawPrinterHelper.SendStringToPrinter(impresoraCorta, cortaparcial)
    End Sub

    'Segunda impresora
    Public Sub CortaTicketp2(Print2 As String)
        ' Same feed-then-cut sequence, sent to the second printer named by Print2.
        Dim cortaparcial, avance As String
        cortaparcial = Chr(27) & Chr(109)
        avance = Chr(27) & Chr(100) & Chr(9)
        RawPrinterHelper.SendStringToPrinter(Print2, avance)
        RawPrinterHelper.SendStringToPrinter(Print2, cortaparcial)
    End Sub
    ''' <summary>
    ''' Same centring and rounding as TextoCentro, but the line goes to Print2 instead of the stored
    ''' printer.
    ''' </summary>
    Public Sub TextoCentroP2(par1 As String, Print2 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 40 Then
            i = num - 40
            parte1 = par1.Remove(40, i)
        Else
            parte1 = par1
        End If
        num = (40 - parte1.Length) / 2
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub
    Public Sub TextoCentroP258(par1 As String, Print2 As String)
        ticket = "" 'Limpia el Ticket para que no acumule
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 32 Then
            i = num - 32
            parte1 = par1.Remove(32, i)
        Else
            parte1 = par1
        End If
        num = (32 - parte1.Length) / 2
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub

    Public Sub LineasGuionP2(Print2 As String)
        ticket = "----------------------------------------" & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub
    Public Sub LineasGuionP258(Print2 As String)
        ticket = "--------------------------------" & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub

    ''' <summary>
    ''' Prints one item row in 40 columns: the description cut to 20 characters, the quantity
    ''' right-aligned so it ends at column 25, and the price right-aligned in the last 15 columns.
    ''' </summary>
    Public Sub AgregaArticulop2(par1 As String, cant As Double, precio As Double, Print2 As String)
        ' Both values are formatted with the current culture; N2 adds group separators and two
        ' decimals, so 1234.5 can become "1,234.50". Rows that would overflow their columns are
        ' rejected.
        If cant.ToString().Length <= 5 AndAlso precio.ToString("N2").Length <= 15 Then
            Dim num As Integer
            Dim i As Integer
            num = par1.Length
            If num > 20 Then
                i = num - 20
                parte1 = par1.Remove(20, i)
            Else
                parte1 = par1
            End If
            ticket = parte1
            ' For "Cafe", quantity 2 and price 35: (5-1)+(20-4) = 20 spaces, then "2", then 15-5 =
            ' 10 spaces, then "35.00", which is 40 characters in total.
            num = (5 - cant.ToString().Length) + (20 - parte1.Length)
            For i = 0 To num - 1
                ticket &= " "
            Next
            ticket &= cant.ToString() '5
            num = 15 - (precio.ToString("N2").Length)
            For i = 0 To num - 1
                ticket &= " "
            Next
            ticket &= precio.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(Print2, ticket)
        Else
            ' The message box blocks until it is closed, and an error line is printed in place of
            ' the row, so the receipt shows that an item is missing.
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(Print2, "Error, valor fuera de rango" & vbLf)
        End If
    End Sub
    ''' <summary>
    ''' The narrow row uses two lines: the description cut to 32 characters on the first, then the
    ''' quantity and price each right-aligned in 16 columns on the second.
    ''' </summary>
    Public Sub AgregaArticulop258(par1 As String, cant As Double, precio As Double, Print2 As String)
        If cant.ToString().Length <= 16 AndAlso precio.ToString("N2").Length <= 16 Then
            Dim num As Integer
            Dim i As Integer
            num = par1.Length
            If num > 32 Then
                i = num - 32
                parte1 = par1.Remove(32, i)
            Else
                parte1 = par1
            End If
            ticket = parte1 & vbLf
            ' For example, quantity 3 gets 15 spaces and a price of 12.5 ("12.50") gets 11, so the
            ' second line ends at column 32.
            num = (16 - cant.ToString().Length)
            For i = 0 To num - 1
                ticket &= " "
            Next
            ticket &= cant.ToString()
            num = 16 - (precio.ToString("N2").Length)
            For i = 0 To num - 1
                ticket &= " "
            Next
            ticket &= precio.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(Print2, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(Print2, "Error, valor fuera de rango" & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Column titles for the 40-column rows printed by AgregaArticulop2.
    ''' </summary>
    Public Sub EncabezadoVentaP2(Print2 As String)
        'Muestra el Encabezado
        ticket = "DESCRIPCION          CANTI         TOTAL" & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub

    ''' <summary>
    ''' Two header lines that match the two-line rows printed by AgregaArticulop258.
    ''' </summary>
    Public Sub EncabezadoVentaP258(Print2 As String)
        'Muestra el Encabezado
        ticket = "DESCRIPCION                   " & vbLf
        ticket &= "           CANTIDAD        TOTAL" & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub

    Public Sub CambioLineaP2(Print2 As String)
        ticket = vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub


    ''' <summary>
    ''' Same two-edge layout as TextoExtremos (each side at most 18 characters, 40 columns), sent to
    ''' Print2.
    ''' </summary>
    Public Sub TextoExtremosp2(par1 As String, par2 As String, Print2 As String)
        Dim num As Integer
        Dim i As Integer
        ' primera parte
        num = par1.Length
        If num > 18 Then
            i = num - 18
            parte1 = par1.Remove(18, i)
        Else
            parte1 = par1
        End If
        ticket = parte1
        ' Segunda parte
        num = par2.Length
        If num > 18 Then
            i = num - 18
            parte2 = par2.Remove(18, i)
        Else
            parte2 = par2
        End If
        num = 40 - (parte1.Length + parte2.Length)
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte2 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub
    ''' <summary>
    ''' Two-edge layout for 32 columns with 15-character sides, sent to Print2.
    ''' </summary>
    Public Sub TextoExtremosp258(par1 As String, par2 As String, Print2 As String)
        Dim num As Integer
        Dim i As Integer
        ' primera parte
        num = par1.Length
        If num > 15 Then
            i = num - 15
            parte1 = par1.Remove(15, i)
        Else
            parte1 = par1
        End If
        ticket = parte1
        ' Segunda parte
        num = par2.Length
        If num > 15 Then
            i = num - 15
            parte2 = par2.Remove(15, i)
        Else
            parte2 = par2
        End If
        num = 32 - (parte1.Length + parte2.Length)
        For i = 0 To num - 1
            ticket &= " "
        Next
        ticket &= parte2 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub

    ''' <summary>
    ''' Truncates to 40 characters with no padding and sends the line to Print2.
    ''' </summary>
    Public Sub TextoIzquierdap2(par1 As String, Print2 As String)
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 40 Then
            i = num - 40
            parte1 = par1.Remove(40, i)
        Else
            parte1 = par1
        End If
        ticket = parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub
    ''' <summary>
    ''' Truncates to 32 characters with no padding and sends the line to Print2.
    ''' </summary>
    Public Sub TextoIzquierdap258(par1 As String, Print2 As String)
        Dim num As Integer
        Dim i As Integer
        num = par1.Length
        If num > 32 Then
            i = num - 32
            parte1 = par1.Remove(32, i)
        Else
            parte1 = par1
        End If
        ticket = parte1 & vbLf
        RawPrinterHelper.SendStringToPrinter(Print2, ticket)
    End Sub
End Class
