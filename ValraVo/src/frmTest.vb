' A form that prints the string TextToPrint in bold Courier New across as many pages as it needs.
' Each PrintPage call draws the next run of characters and keeps the form-level cz as its
' position, so a job works through the text over successive calls.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.SqlClient

Public Class frmTest
    Private TextToPrint As String
    ''' <summary>
    ''' Character offset where the next page's text begins; it carries over between PrintPage calls
    ''' and goes back to 0 once the whole text is printed.
    ''' </summary>
    Dim cz As Integer

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    Private Sub AñadirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirToolStripMenuItem.Click

    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim printFont As New Drawing.Font("Courier New", 10, FontStyle.Bold)
        Dim settings As PageSettings = PrintDocument1.DefaultPageSettings
        Dim vOffset As Integer
        Dim hOffset As Integer
        Dim pageHeight As Integer = 0
        Dim pageWidth As Integer = 0
        Dim linesPerPage As Integer = 0
        Dim printArea As New Rectangle(hOffset, vOffset, pageWidth, pageHeight)
        Dim format As New StringFormat(StringFormatFlags.LineLimit)
        Dim charactersOnPage As Integer
        Dim linesFilled As Integer

        linesPerPage = pageHeight / 1

        ' Mid is 1-based, so cz + 1 starts at the same character as Substring(cz) on the next
        ' line; charactersOnPage receives how many characters fit.
        e.Graphics.MeasureString(Mid(TextToPrint, cz + 1), printFont, New SizeF(pageWidth, pageHeight), format, charactersOnPage, linesFilled)
        e.Graphics.DrawString(TextToPrint.Substring(cz, charactersOnPage), New System.Drawing.Font("Courier New", 10, FontStyle.Bold), Brushes.Black, printArea, format)
        cz = cz + charactersOnPage
        ' Asking for another page makes the print system call this handler again, continuing from
        ' the advanced cz.
        If cz < TextToPrint.Length Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Resetting here makes the next print job start from the beginning of the text.
            cz = 0
        End If
    End Sub

    Private Sub btnConsultarEstado_Click(sender As Object, e As EventArgs) Handles btnConsultarEstado.Click

    End Sub


End Class
