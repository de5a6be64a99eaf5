''' <summary>
''' Printing helpers shared by the payment screens. CashDrawer sends a raw string (the ESC p
''' cash-drawer kick the callers build) to the ticket printer, where the drawer is wired.
''' </summary>
Public Module mdlprint

    Public Class CashDrawer

        ''' <summary>
        ''' The text goes to the printer untouched, with no line feed, so the paper does not move.
        ''' </summary>
        Public Shared Sub PrintRaw(printerName As String, text As String)
            RawPrinterHelper.SendStringToPrinter(printerName, text)
        End Sub

    End Class

End Module
