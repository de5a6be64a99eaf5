''' <summary>
''' Builds receipt lines as fixed-width plain text and sends each line or block straight to the
''' printer named by impresora through RawPrinterHelper. Most layouts come in a 40-column form and a
''' "58" form, and most of the 58 forms target 32 columns, often by moving a long field onto its own
''' line. The ticket, parte1 and parte2 fields are shared scratch space that each call overwrites,
''' so nothing carries over between calls and the caller decides the order, typically a header, then
''' item lines, the dash rule and the totals. Values too wide for their columns show a message box
''' and print an error line instead of the item. TrimText stands apart: it returns wrapped lines and
''' does not print.
''' </summary>
Public Class CreaTicket : Inherits FilePrintGenerator
    'formateamos el ticket
    Public Sub LineasTotales()

        ' 29 spaces plus 11 dashes make 40 columns, so the rule sits under the right-aligned
        ' amounts that AgregaTotales and AgregaArticulo end at column 40.
        ticket = "                             -----------" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub LineasTotales58()

        ' 21 spaces plus 11 dashes make 32 columns, matching the right edge of AgregaTotales58 and
        ' AgregaArticulo58.
        ticket = "                     -----------" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub EncabezadoVenta()

        'Agregamos un encabezado para los datos de ventas si se desea
        ticket = "DESCRIPCION          CANTI         TOTAL" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub EncabezadoVenta58()

        'Agregamos un encabezado para los datos de ventas si se desea
        ticket = "DESCRIPCION                     " & vbLf
        ' The second line puts CANTIDAD and TOTAL over the two 16-column fields that
        ' AgregaArticulo58 prints below its description line.
        ticket &= "        CANTIDAD           TOTAL" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub AgregaTotales(par1 As String, total As Double)
        Dim cuantos As Integer
        Dim lugares As Integer
        Dim temp As Integer
        'si exede los 25 caracteres entonces cortarlo
        cuantos = par1.Length
        ' Labels over 25 characters keep only their first 25, so that label and amount can still
        ' share a 40-column line.
        If cuantos > 25 Then
            temp = cuantos - 25
            parte1 = par1.Remove(25, temp)
        Else
            parte1 = par1
        End If
        ticket = parte1

        ' N2 gives two decimals with the current culture's group separator, so with comma grouping
        ' 1234.5 becomes "1,234.50".
        parte2 = total.ToString("N2")


        'alinear a la derecha
        lugares = 40 - (parte1.Length + parte2.Length)
        ' The padding is 40 minus both lengths, so the amount ends at column 40: "TOTAL" and
        ' "1,234.50" get 27 spaces. When the two already exceed 40, lugares is negative, the loop
        ' runs zero times and the line comes out longer.
        For i As Integer = 0 To lugares - 1
            ticket &= " "
        Next
        'todo junto
        ticket &= parte2 & vbLf

        RawPrinterHelper.SendStringToPrinter(impresora, ticket)

    End Sub
    Public Sub AgregaTotales58(par1 As String, total As Double)
        Dim cuantos As Integer
        Dim lugares As Integer
        Dim temp As Integer
        'si exede los 20 caracteres entonces cortarlo
        cuantos = par1.Length
        ' Same layout on a 32-column line with a 20-character label: "TOTAL" and "1,234.50" get 32
        ' - 13 = 19 spaces.
        If cuantos > 20 Then
            temp = cuantos - 20
            parte1 = par1.Remove(20, temp)
        Else
            parte1 = par1
        End If
        ticket = parte1
        parte2 = total.ToString("N2")
        'alinear a la derecha
        lugares = 32 - (parte1.Length + parte2.Length)
        For i As Integer = 0 To lugares - 1
            ticket &= " "
        Next
        'todo junto
        ticket &= parte2 & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)

    End Sub
    Public Sub AgregaArticulo(par1 As String, cant As Double, precio As Double)

        ' The limits of 6 quantity characters and 14 price characters keep both padding counts
        ' from going negative. Anything wider goes to the error branch.
        If cant.ToString.Length <= 6 AndAlso precio.ToString("N2").Length <= 14 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = par1.Length
            ' The description is cut to 20 characters, the first column of the row.
            If cuantos > 20 Then
                temp = cuantos - 20
                parte1 = par1.Remove(20, temp)
            Else
                parte1 = par1
            End If
            ticket = parte1

            'alinear cantidades a la derecha
            lugares = 6 - cant.ToString.Length + (20 - parte1.Length)
            ' The description is padded to 20 and the quantity is right-aligned in 6 columns
            ' ending at column 26. For example, "Cafe" with 2 gives 16 + 5 = 21 spaces.
            ' cant.ToString uses general format, so 2.5 prints as "2.5" and counts 3 characters.
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= cant.ToString
            'alinear los precios a la derecha
            lugares = 14 - precio.ToString("N2").Length
            ' The price is right-aligned in 14 columns so the row ends at column 40. For example,
            ' 1500 becomes "1,500.00" with 6 spaces in front.
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= precio.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub AgregaArticulo58(par1 As String, cant As Double, precio As Double)

        If cant.ToString.Length <= 16 AndAlso precio.ToString("N2").Length <= 16 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = par1.Length
            If cuantos > 32 Then
                temp = cuantos - 32
                parte1 = par1.Remove(32, temp)
            Else
                parte1 = par1
            End If
            ' The description, up to 32 characters, goes on its own line. Quantity and price
            ' follow on the next line, each right-aligned in a 16-column field, for a 32-column
            ' row.
            ticket = parte1 & vbLf
            'alinear cantidades a la derecha
            lugares = 16 - cant.ToString.Length
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= cant.ToString
            'alinear los precios a la derecha
            lugares = 16 - precio.ToString("N2").Length
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= precio.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub AbreCajon()

        ' Sends the ESC/POS "ESC p" drawer-kick command followed by three parameter bytes, written
        ' raw rather than as text.
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(27) & Chr(112) & Chr(0) & Chr(15) & ChrW(150))

    End Sub
    Public Sub AgregaDOSNOMBRE(par1 As String, par2 As String)

        'este reporte es para poner 2 nombres de cuenta y canal por ejemplo
        If par1.Length >= 13 Then
            ' Each name is cut to 13 characters, so "Cta:" + 13 + " * Canal:" + 13 comes to at
            ' most 39 columns.
            par1 = par1.Substring(0, 13)
        End If
        If par2.Length >= 13 Then
            par2 = par2.Substring(0, 13)
        End If
        'ponerlos en el ticket
        RawPrinterHelper.SendStringToPrinter(impresora, "Cta:" & par1 & " * Canal:" & par2 & vbLf)

    End Sub
    Public Sub AgregaDOSNOMBRE58(par1 As String, par2 As String)

        'este reporte es para poner 2 nombres de cuenta y canal por ejemplo
        If par1.Length >= 13 Then
            par1 = par1.Substring(0, 13)
        End If
        If par2.Length >= 13 Then
            par2 = par2.Substring(0, 13)
        End If
        'ponerlos en el ticket
        RawPrinterHelper.SendStringToPrinter(impresora, "Cta:" & par1 & vbLf & "Canal:" & par2 & vbLf)

    End Sub
    Public Sub AgregaCantyDosMontos(cant As String, monto1 As Double, monto2 As Double)

        ' The quantity fills up to 5 columns. The first amount is right-aligned to end at column
        ' 20, and the second is right-aligned in 20 more columns to end at 40. For example, "3",
        ' 100 and 2500 give 13 spaces and "100.00", then 12 spaces and "2,500.00".
        If cant.Length <= 5 AndAlso monto1.ToString("N2").Length <= 15 AndAlso monto2.ToString("N2").Length <= 15 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = cant.Length
            If cuantos > 5 Then
                temp = cuantos - 5
                parte1 = cant.Remove(5, temp)
            Else
                parte1 = cant
            End If
            ticket = parte1
            lugares = 15 - monto1.ToString("N2").Length + (5 - parte1.Length)
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= monto1.ToString("N2")
            'alinear los precios a la derecha
            lugares = 20 - monto2.ToString("N2").Length
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= monto2.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub AgregaCantyDosMontos58(cant As String, monto1 As Double, monto2 As Double)

        ' The widths are the same as AgregaCantyDosMontos, so this line is also 40 columns wide.
        If cant.Length <= 5 AndAlso monto1.ToString("N2").Length <= 15 AndAlso monto2.ToString("N2").Length <= 15 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = cant.Length
            If cuantos > 5 Then
                temp = cuantos - 5
                parte1 = cant.Remove(5, temp)
            Else
                parte1 = cant
            End If
            ticket = parte1
            lugares = 15 - monto1.ToString("N2").Length + (5 - parte1.Length)
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= monto1.ToString("N2")
            'alinear los precios a la derecha
            lugares = 20 - monto2.ToString("N2").Length
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= monto2.ToString("N2") & vbLf
            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub AgregaArticuloOrdenES(codProd As String, cant As Double, descrip As String)

        ' Only the quantity text is range-checked here. Code and description are instead cut to 10
        ' and 20 characters below.
        If cant.ToString.Length <= 7 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = codProd.Length
            If cuantos > 10 Then
                temp = cuantos - 10
                parte1 = codProd.Remove(10, temp)
            Else
                parte1 = codProd
            End If
            ticket = parte1

            cuantos = descrip.Length
            If cuantos > 20 Then
                temp = cuantos - 20
                parte2 = descrip.Remove(20, temp)
            Else
                parte2 = descrip
            End If
            ' The code is padded to 11 so the description starts at column 12, then padding to 33
            ' puts the quantity at column 34. For example, "A1", "Tornillo" and 5 give 9 spaces,
            ' then 14 spaces and "5", a 34-character line. A 7-character quantity ends at column
            ' 40.
            lugares = 11 - ticket.Length

            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= parte2
            'alinear las cantidades a la izquierda
            lugares = 33 - ticket.Length
            For i As Integer = 0 To lugares - 1
                ticket &= " "
            Next
            ticket &= cant.ToString & vbLf

            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub AgregaArticuloOrdenES58(codProd As String, cant As Double, descrip As String)

        If codProd.Length <= 16 Then
            Dim cuantos As Integer
            Dim lugares As Integer
            Dim temp As Integer

            cuantos = codProd.Length
            If cuantos > 10 Then
                temp = cuantos - 10
                parte1 = codProd.Remove(10, temp)
            Else
                parte1 = codProd
            End If
            ticket = parte1

            cuantos = descrip.Length
            If cuantos > 20 Then
                temp = cuantos - 20
                parte2 = descrip.Remove(20, temp)
            Else
                parte2 = descrip
            End If

            ' The code is padded to 12 columns and the description is right-aligned in 20, so the
            ' first line is 32 wide. The quantity goes alone on a second line, right-aligned to
            ' column 32. The 1 To lugares loops add the same count as 0 To lugares - 1 and add
            ' nothing when lugares is zero or less.
            lugares = 12 - ticket.Length
            For i As Integer = 1 To lugares
                ticket &= " "
            Next
            lugares = 20 - parte2.Length
            For i As Integer = 1 To lugares
                ticket &= " "
            Next
            ticket &= parte2 & vbLf
            'alinear las cantidades a la derecha
            lugares = 32 - cant.ToString.Length
            For i As Integer = 1 To lugares
                ticket &= " "
            Next
            ticket &= cant.ToString & vbLf
            RawPrinterHelper.SendStringToPrinter(impresora, ticket)
        Else
            MessageBox.Show("Valores fuera de rango")
            RawPrinterHelper.SendStringToPrinter(impresora, "Error, valor fuera de rango" & vbLf)
        End If

    End Sub
    Public Sub EncabezadoOrdenES()

        'Agregamos un encabezado para los datos de ventas si se desea
        ticket = "CODIGO          DESCRIP            CANT" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub
    Public Sub EncabezadoOrdenES58()

        'Agregamos un encabezado para los datos de ventas si se desea
        ticket = "CODIGO               DESCRIPCION" & vbLf
        ' CANTIDAD ends at column 32, above the right-aligned quantity on
        ' AgregaArticuloOrdenES58's second line.
        ticket &= "                        CANTIDAD" & vbLf
        RawPrinterHelper.SendStringToPrinter(impresora, ticket)
    End Sub

    ''' <summary>
    ''' Splits text on spaces, then rejoins the words with single spaces while the joined line stays
    ''' under length. Each returned line is therefore at most length-1 characters, save a last word
    ''' longer than that, which gets a line of its own. Example: "uno dos tres cuatro" with length
    ''' 10 gives "uno dos", "tres", "cuatro".
    ''' </summary>
    Public Function TrimText(ByVal text As String, ByVal length As Integer) As List(Of String)
        Dim localList As New List(Of String)
        Dim currentLine As String = ""

        Dim index As Integer = 0
        Dim actualLength As Integer = length
        Dim originalLength As Integer = length
        Dim nextSpaceAt As Integer

        ' The first pass splits text into word entries at each space. Consecutive spaces produce
        ' empty entries, and a word of length or more characters is broken into pieces.
        While index < text.Length
            nextSpaceAt = text.IndexOf(" ", index)

            ' With no space left, nextSpaceAt is -1 and the difference is negative, so the final
            ' word is always added whole whatever its size.
            If (nextSpaceAt - index) < length Then
                If (nextSpaceAt = -1) Then
                    currentLine = text.Substring(index, text.Length - index)
                    localList.Add(currentLine)
                    Exit While
                Else
                    currentLine = text.Substring(index, (nextSpaceAt - index))
                    index = nextSpaceAt + 1
                    localList.Add(currentLine)
                    Continue While
                End If
            End If

            ' This loop runs while at least length characters remain before the next space.
            ' nextSpaceAt is the first space at or after index, so the backward scan meets no
            ' space and always falls to 0. For example, length 5 and "abcdefghij " give "abcd" and
            ' "efgh", then "ij" from the step after the loop.
            While actualLength + index <= nextSpaceAt
                While actualLength > 0 AndAlso text.Substring(index + actualLength - 1, 1) <> " "
                    actualLength -= 1
                End While
                ' A word with no space in reach is cut into pieces of length-1 characters.
                If actualLength = 0 Then actualLength = length - 1

                currentLine = text.Substring(index, actualLength)
                localList.Add(currentLine)

                If (actualLength < length) Then
                    index += actualLength
                Else
                    index += actualLength + 1
                End If
                actualLength = length
            End While

            ' The remainder, shorter than length, becomes its own entry, and index moves past the
            ' space.
            currentLine = text.Substring(index, (nextSpaceAt - index))
            localList.Add(currentLine)
            index = nextSpaceAt + 1
        End While

        ' The second pass rejoins entries greedily with single spaces, keeping each joined line
        ' under length characters.
        Dim lineBuilder As List(Of String) = New List(Of String)
        Dim cline As String = ""

        For currIndex As Integer = 0 To localList.Count - 1
            ' On overflow the current line is flushed and currIndex steps back, so the same word
            ' starts the next line. A word that does not fit even there takes an empty line alone.
            If (cline.Length + localList(currIndex).Length + 1 < length) OrElse String.IsNullOrEmpty(cline) Then
                If (String.IsNullOrEmpty(cline)) Then
                    cline = localList(currIndex)
                Else
                    cline += " " & localList(currIndex)
                End If
            Else
                lineBuilder.Add(cline)
                cline = ""
                currIndex -= 1
            End If
        Next

        ' The last open line is always added, so empty text returns a list holding one empty
        ' string.
        lineBuilder.Add(cline)



        Return lineBuilder
    End Function

End Class
