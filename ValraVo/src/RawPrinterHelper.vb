Imports System.IO
Imports System.Text

''' <summary>
''' Sends text to a printer as it is, without a driver: the escape codes in it (cut, feed, cash
''' drawer) reach the ticket printer untouched. The document goes to the system's print spooler
''' (CUPS: lp -o raw) on the queue named like the printer.
''' </summary>
Public Class RawPrinterHelper

    ''' <summary>
    ''' Returns False when the spooler cannot be started or refuses the document.
    ''' </summary>
    Public Shared Function SendStringToPrinter(szPrinterName As String, szString As String) As Boolean
        Try
            Dim info As New ProcessStartInfo("lp", "-s -o raw -d """ & szPrinterName & """")
            info.UseShellExecute = False
            info.RedirectStandardInput = True
            info.CreateNoWindow = True
            Using proceso As Process = Process.Start(info)
                Dim bytes As Byte() = Encoding.GetEncoding(1252).GetBytes(szString)
                proceso.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
                proceso.StandardInput.Close()
                proceso.WaitForExit()
                Return proceso.ExitCode = 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
