' Shows a preliminary proration report with a general section and a reduced section, both filled
' from one DataSet that a service returns for the chosen date range. The user can edit the sales
' figures, recompute the percentages locally and export either section to a new Excel workbook.
' CargarProrratasGral fetches the DataSet into dsGlobal and fills the general totals;
' CargarProrratasReducida then reads the second and third tables of that same DataSet, so it must
' run after the general load, as both the load handler and the search button do. The edit buttons
' enable the input boxes, the recalculate buttons read them back and overwrite the derived boxes,
' and the KeyPress handlers limit what can be typed into those inputs.
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports ValraVo.WSwolkPV
''' <summary>
''' Apart from dsGlobal, the figures live only as text in the form's boxes, and the recalculation
''' and export handlers read them back from there.
''' </summary>
Public Class frmReporteProrrataPreeliminar
   ''' <summary>
   ''' Hide keeps the form instance and its loaded values instead of disposing it, and Load does not
   ''' fire again on a later Show, so the old figures stay until the search button is used.
   ''' </summary>
   Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
      Hide()
   End Sub
   ''' <summary>
   ''' DataSet from the last successful service call. Table 0 row 0 feeds the three general boxes;
   ''' table 1 holds one row per IVA rate, feeding the sales, rate, IVA, share and proportional
   ''' boxes from columns 0 to 4; table 2 row 0 feeds the reduced totals. It stays Nothing until a
   ''' fetch succeeds.
   ''' </summary>
   Dim dsGlobal As DataSet

   ''' <summary>
   ''' Only the two input totals become editable; the proration box stays disabled because
   ''' btnRecalcularGral writes it. The next load locks them all again.
   ''' </summary>
   Private Sub btnEditarValoresGral_Click(sender As Object, e As EventArgs) Handles btnEditarValoresGral.Click
      tbxTotalVentasGravadasGral.Enabled = True
      tbxTotalVentasGral.Enabled = True
      btnRecalcularGral.Enabled = True
   End Sub


   ''' <summary>
   ''' Recomputes the general proration as taxed sales over total sales, as a percentage, without
   ''' calling the service; the result is not written back to dsGlobal.
   ''' </summary>
   Private Sub btnRecalcularGral_Click(sender As Object, e As EventArgs) Handles btnRecalcularGral.Click
      Dim d1 As Decimal
      Dim d2 As Decimal
      If Not Decimal.TryParse(tbxTotalVentasGravadasGral.Text, d1) OrElse Not Decimal.TryParse(tbxTotalVentasGral.Text, d2) OrElse d2 = 0 Then
         MsgBox("Los montos deben ser numéricos y el total de ventas mayor a 0")
         Exit Sub
      End If

      ' A zero total sales value or text that is not a number is refused above.
      Dim res As Decimal = d1 / d2

      ' Ratio to percentage, rounded to five decimals. For example, 750 taxed out of 1000 total
      ' gives 0.75, then 75. The Double reaches Text through an implicit conversion that formats
      ' with the current culture.
      Dim resDouble As Double = Math.Round(CDbl(res) * 100, 5)
      tbxTotalProrrataGral.Text = resDouble
   End Sub


   ''' <summary>
   ''' The start and end dates must be set before the first fetch, because CargarProrratasGral reads
   ''' the range from the pickers. The general load runs first since it fills dsGlobal, which the
   ''' reduced load only reads.
   ''' </summary>
   Private Sub frmReporteProrrataPreeliminar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      dtpFechaIni.Value = New Date(2019, 1, 1)
      dtpFechaFin.Value = New Date(2019, 6, 30)
      CargarProrratasGral()
      CargarProrratasReducida()
   End Sub
   ''' <summary>
   ''' Fetches the report DataSet for the client id in VariablesLocales and the picked range, keeps
   ''' it in dsGlobal, shows the three general figures rounded to five decimals and locks those
   ''' boxes again. Only timeout, fault and communication errors are caught.
   ''' </summary>
   Public Sub CargarProrratasGral()
      Dim client = FentabexToolsServiceClientInstance.Instancia
      Try


         ' In a custom format the '/' is the current culture's date separator, so the string sent
         ' depends on the thread culture, which the export handlers set to en-US.
         dsGlobal = client.SelectProrrataPreeliminarFiltros(VariablesLocales.id_cliente_ws, dtpFechaIni.Value.ToString("dd/MM/yyyy"), dtpFechaFin.Value.ToString("dd/MM/yyyy"))
         Dim dtMontos As DataTable = dsGlobal.Tables(0)

         ' Columns 0, 1 and 2 of the first row feed taxed sales, total sales and general
         ' proration, in that order. Math.Round on a Decimal keeps five places, so 12.3456789
         ' shows as 12.34568.
         tbxTotalVentasGravadasGral.Text = Math.Round(Convert.ToDecimal(dtMontos.Rows(0)(0)), 5)
         tbxTotalVentasGral.Text = Math.Round(Convert.ToDecimal(dtMontos.Rows(0)(1)), 5)
         tbxTotalProrrataGral.Text = Math.Round(Convert.ToDecimal(dtMontos.Rows(0)(2)), 5)
         ' Any values typed after btnEditarValoresGral are replaced by the fetched ones and locked
         ' again.
         tbxTotalVentasGravadasGral.Enabled = False
         tbxTotalVentasGral.Enabled = False
         tbxTotalProrrataGral.Enabled = False
         btnRecalcularGral.Enabled = False
      Catch ex As TimeoutException
         ' Each failure shows a message, hides the form and aborts the shared client instance; the
         ' boxes keep whatever they showed before.
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
         Hide()
         client.Abort()
      Catch ex As ServiceModel.FaultException
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
         Hide()
         client.Abort()
      Catch ex As ServiceModel.CommunicationException
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
         Hide()
         client.Abort()
      End Try

   End Sub

   ''' <summary>
   ''' Fills the reduced-proration section from tables 1 and 2 of dsGlobal without calling the
   ''' service itself. It exits when no DataSet has been loaded yet; otherwise it reads whatever
   ''' DataSet the last successful general load left there.
   ''' </summary>
   Public Sub CargarProrratasReducida()
      If dsGlobal Is Nothing Then Exit Sub
      Dim client = FentabexToolsServiceClientInstance.Instancia
      Try
         Dim dtMontosReducida As DataTable = dsGlobal.Tables(1)
         Dim dtMontosProrrata As DataTable = dsGlobal.Tables(2)

         ' Table 2 row 0 gives the reduced totals: column 0 the total taxed sales, column 1 the
         ' reduced proration.
         tbxTotalVentasGravadasReducida.Text = Math.Round(Convert.ToDecimal(dtMontosProrrata.Rows(0)(0)), 5)
         tbxTotalProrrataReducida.Text = Math.Round(Convert.ToDecimal(dtMontosProrrata.Rows(0)(1)), 5)

         ' Every per-rate box is reset to 0 first, so a rate with no row in table 1 shows 0
         ' instead of figures from an earlier load.
         tbxVentaGravada0.Text = 0
         tbxVentaGravada1.Text = 0
         tbxVentaGravada2.Text = 0
         tbxVentaGravada4.Text = 0
         tbxVentaGravada13.Text = 0

         tbxMontoIva0.Text = 0
         tbxMontoIva1.Text = 0
         tbxMontoIva2.Text = 0
         tbxMontoIva4.Text = 0
         tbxMontoIva13.Text = 0

         tbxParticipacion0.Text = 0
         tbxParticipacion1.Text = 0
         tbxParticipacion2.Text = 0
         tbxParticipacion4.Text = 0
         tbxParticipacion13.Text = 0

         tbxProporcional0.Text = 0
         tbxProporcional1.Text = 0
         tbxProporcional2.Text = 0
         tbxProporcional4.Text = 0
         tbxProporcional13.Text = 0

         ' The sales inputs and the recalculate button are locked after each load, undoing
         ' btnEditarReducida.
         tbxVentaGravada0.Enabled = False
         tbxVentaGravada1.Enabled = False
         tbxVentaGravada2.Enabled = False
         tbxVentaGravada4.Enabled = False
         tbxVentaGravada13.Enabled = False
         btnRecalcularReducida.Enabled = False

         ' Column 1 of each row selects the rate, and rows matching none of the five cases are
         ' skipped. Columns 0, 2, 3 and 4 go to that rate's sales, IVA, share and proportional
         ' boxes. If two rows match the same rate, the later one overwrites the earlier.
         For Each row As DataRow In dtMontosReducida.Rows
            Dim para As Object = row(1)
            Select Case para
               Case "0.00"
                  tbxVentaGravada0.Text = Math.Round(Convert.ToDecimal(row(0)), 5)
                  tbxMontoIva0.Text = Math.Round(Convert.ToDecimal(row(2)), 5)
                  tbxParticipacion0.Text = Math.Round(Convert.ToDecimal(row(3)), 5)
                  tbxProporcional0.Text = Math.Round(Convert.ToDecimal(row(4)), 5)
               Case "1.00"
                  tbxVentaGravada1.Text = Math.Round(Convert.ToDecimal(row(0)), 5)
                  tbxMontoIva1.Text = Math.Round(Convert.ToDecimal(row(2)), 5)
                  tbxParticipacion1.Text = Math.Round(Convert.ToDecimal(row(3)), 5)
                  tbxProporcional1.Text = Math.Round(Convert.ToDecimal(row(4)), 5)
               Case "2.00"
                  tbxVentaGravada2.Text = Math.Round(Convert.ToDecimal(row(0)), 5)
                  tbxMontoIva2.Text = Math.Round(Convert.ToDecimal(row(2)), 5)
                  tbxParticipacion2.Text = Math.Round(Convert.ToDecimal(row(3)), 5)
                  tbxProporcional2.Text = Math.Round(Convert.ToDecimal(row(4)), 5)
               Case "4.00"
                  tbxVentaGravada4.Text = Math.Round(Convert.ToDecimal(row(0)), 5)
                  tbxMontoIva4.Text = Math.Round(Convert.ToDecimal(row(2)), 5)
                  tbxParticipacion4.Text = Math.Round(Convert.ToDecimal(row(3)), 5)
                  tbxProporcional4.Text = Math.Round(Convert.ToDecimal(row(4)), 5)
               Case "13.00"
                  tbxVentaGravada13.Text = Math.Round(Convert.ToDecimal(row(0)), 5)
                  tbxMontoIva13.Text = Math.Round(Convert.ToDecimal(row(2)), 5)
                  tbxParticipacion13.Text = Math.Round(Convert.ToDecimal(row(3)), 5)
                  tbxProporcional13.Text = Math.Round(Convert.ToDecimal(row(4)), 5)
            End Select
         Next


      Catch ex As TimeoutException
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
         Hide()
         client.Abort()
      Catch ex As ServiceModel.FaultException
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
         Hide()
         client.Abort()
      Catch ex As ServiceModel.CommunicationException
         MsgBox("Comunícate con el soporte técnico Fentabex +506 2000 0000 : Problema comunicación : commProblem")
         Hide()
         client.Abort()
      End Try
   End Sub

   ''' <summary>
   ''' Reloads for the current pickers. The order matters because the reduced load reads the DataSet
   ''' that the general load has just stored.
   ''' </summary>
   Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
      CargarProrratasGral()
      CargarProrratasReducida()
   End Sub

   ''' <summary>
   ''' Only the five sales boxes open for editing; the IVA, share and proportional boxes stay
   ''' computed by btnRecalcularReducida.
   ''' </summary>
   Private Sub btnEditarReducida_Click(sender As Object, e As EventArgs) Handles btnEditarReducida.Click
      tbxVentaGravada0.Enabled = True
      tbxVentaGravada1.Enabled = True
      tbxVentaGravada2.Enabled = True
      tbxVentaGravada4.Enabled = True
      tbxVentaGravada13.Enabled = True
      btnRecalcularReducida.Enabled = True
   End Sub

   ''' <summary>
   ''' Recomputes the reduced section from the five sales boxes alone, ignoring dsGlobal. It derives
   ''' the IVA per rate, each rate's share of total sales and each rate weighted by its share, and
   ''' sums those weights as the reduced proration.
   ''' </summary>
   Private Sub btnRecalcularReducida_Click(sender As Object, e As EventArgs) Handles btnRecalcularReducida.Click
      If Not ValidarCampos() Then
         MsgBox("Los montos de IVA Totales de Venta deben ser mayores o iguales a 0")
      Else
         ' ValidarCampos has already parsed these texts with the same current culture and number
         ' style that Convert.ToDecimal uses.
         Dim d0 As Decimal = Convert.ToDecimal(tbxVentaGravada0.Text)
         Dim d1 As Decimal = Convert.ToDecimal(tbxVentaGravada1.Text)
         Dim d2 As Decimal = Convert.ToDecimal(tbxVentaGravada2.Text)
         Dim d4 As Decimal = Convert.ToDecimal(tbxVentaGravada4.Text)
         Dim d13 As Decimal = Convert.ToDecimal(tbxVentaGravada13.Text)
         ' If all five sales are 0, the total is refused before the Decimal.Divide calls below.
         Dim d_total As Decimal = Math.Round(d0 + d1 + d2 + d4 + d13, 5)
         If d_total = 0 Then
            MsgBox("El total de ventas debe ser mayor a 0")
            Exit Sub
         End If

         ' IVA per rate is sales times the rate, rounded to five places. For example, 750 at 13%
         ' gives 97.5, and the 0% row is always 0.
         Dim res0 As Double = Math.Round(CDbl(Convert.ToDecimal(tbxVentaGravada0.Text)) * 0, 5)
         Dim res1 As Double = Math.Round(CDbl(Convert.ToDecimal(tbxVentaGravada1.Text)) * 0.01, 5)
         Dim res2 As Double = Math.Round(CDbl(Convert.ToDecimal(tbxVentaGravada2.Text)) * 0.02, 5)
         Dim res4 As Double = Math.Round(CDbl(Convert.ToDecimal(tbxVentaGravada4.Text)) * 0.04, 5)
         Dim res13 As Double = Math.Round(CDbl(Convert.ToDecimal(tbxVentaGravada13.Text)) * 0.13, 5)

         ' Each rate's share of total sales, as a percentage. With 250 at 4% and 750 at 13% (total
         ' 1000) the shares are 25 and 75, and the other three are 0.
         Dim nd0 As Double = Math.Round(CDbl(Decimal.Divide(d0, d_total)) * 100, 5)
         Dim nd1 As Double = Math.Round(CDbl(Decimal.Divide(d1, d_total)) * 100, 5)
         Dim nd2 As Double = Math.Round(CDbl(Decimal.Divide(d2, d_total)) * 100, 5)
         Dim nd4 As Double = Math.Round(CDbl(Decimal.Divide(d4, d_total)) * 100, 5)
         Dim nd13 As Double = Math.Round(CDbl(Decimal.Divide(d13, d_total)) * 100, 5)

         ' Rate times (share/100) times 100 equals rate times share, so 13% at share 75 gives 0.13
         ' × 75 = 9.75, and 4% at share 25 gives 1.
         Dim prop0 As Double = Math.Round(0 * (nd0 / 100) * 100, 5)
         Dim prop1 As Double = Math.Round(0.01 * (nd1 / 100) * 100, 5)
         Dim prop2 As Double = Math.Round(0.02 * (nd2 / 100) * 100, 5)
         Dim prop4 As Double = Math.Round(0.04 * (nd4 / 100) * 100, 5)
         Dim prop13 As Double = Math.Round(0.13 * (nd13 / 100) * 100, 5)

         ' The sum is the share-weighted average rate in percent. For the example, 1 + 9.75 =
         ' 10.75, which matches total IVA 10 + 97.5 = 107.5 over sales 1000.
         Dim prorrata As Double = prop0 + prop1 + prop2 + prop4 + prop13


         ' Doubles become text through an implicit conversion with the current culture, and the
         ' export handlers later read these texts back.
         tbxMontoIva0.Text = res0
         tbxMontoIva1.Text = res1
         tbxMontoIva2.Text = res2
         tbxMontoIva4.Text = res4
         tbxMontoIva13.Text = res13

         tbxParticipacion0.Text = nd0
         tbxParticipacion1.Text = nd1
         tbxParticipacion2.Text = nd2
         tbxParticipacion4.Text = nd4
         tbxParticipacion13.Text = nd13

         tbxProporcional0.Text = prop0
         tbxProporcional1.Text = prop1
         tbxProporcional2.Text = prop2
         tbxProporcional4.Text = prop4
         tbxProporcional13.Text = prop13

         ' The total box takes the recomputed d_total, so it matches the edited sales rather than
         ' the service value.
         tbxTotalProrrataReducida.Text = prorrata
         tbxTotalVentasGravadasReducida.Text = d_total


      End If
   End Sub

   ''' <summary>
   ''' Only the five sales fields are checked. An empty or non-numeric field returns False.
   ''' </summary>
   Private Function ValidarCampos() As Boolean
      ' The loop returns False at the first unparsable box. After it, every box holds a number,
      ' and the nested checks only reject a negative value in any of the five.
      Dim ok As Boolean = True
      Dim valor As Decimal
      For Each tbx As Control In {tbxVentaGravada0, tbxVentaGravada1, tbxVentaGravada2, tbxVentaGravada4, tbxVentaGravada13}
         If Not Decimal.TryParse(tbx.Text, valor) Then Return False
      Next
      ' Zero passes here, so all-zero sales are valid at this point and are refused later by the
      ' caller's total check.
      If Convert.ToDecimal(tbxVentaGravada0.Text) >= 0 Then
         If Convert.ToDecimal(tbxVentaGravada1.Text) >= 0 Then
            If Convert.ToDecimal(tbxVentaGravada2.Text) >= 0 Then
               If Convert.ToDecimal(tbxVentaGravada4.Text) >= 0 Then
                  If Convert.ToDecimal(tbxVentaGravada13.Text) >= 0 Then
                     ok = True
                  Else
                     ok = False
                  End If
               Else
                  ok = False
               End If
            Else
               ok = False
            End If
         Else
            ok = False
         End If
      Else
         ok = False
      End If
      Return ok
   End Function


   ''' <summary>
   ''' Filters keystrokes so the box takes only digits, one decimal point and backspace, with at
   ''' most five digits after the point when typing after it. The other KeyPress handlers below
   ''' repeat the same logic for their own boxes.
   ''' </summary>
   Private Sub tbxTotalVentasGravadasGral_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxTotalVentasGravadasGral.KeyPress
      ' The character code, as text, is compared with 8 through numeric conversion, so backspace
      ' is always let through, even when five decimals are already typed.
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      ' Scans the current text: isPunto becomes True at the first point and stays True, and from
      ' that character on, decLimitador counts characters.
      For ii As Integer = 0 To tbxTotalVentasGravadasGral.Text.Length - 1
         If tbxTotalVentasGravadasGral.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            ' Interlocked.Increment returns the new count, and decLimitador - 1 is read after it,
            ' so Math.Min yields the count before this character. The point itself counts 0. With
            ' text "12.34567" the fifth digit after the point reaches 5, and from then on a key is
            ' refused only when nothing is selected and the caret is after the point.
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxTotalVentasGravadasGral.SelectionLength = 0 AndAlso tbxTotalVentasGravadasGral.SelectionStart > tbxTotalVentasGravadasGral.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      ' Digits, codes 48 to 57, are accepted once the decimal-limit check has passed.
      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      ' A point (code 46) is refused when the text already has one. Any other key, such as a minus
      ' sign, a letter or a comma, is refused, so a negative number cannot be typed.
      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Same filter as tbxTotalVentasGravadasGral_KeyPress; the count and the caret check use this
   ''' box's own text and selection.
   ''' </summary>
   Private Sub tbxTotalVentasGral_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxTotalVentasGral.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxTotalVentasGral.Text.Length - 1
         If tbxTotalVentasGral.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            ' With the text "1.23456" the check fires at the last digit. A key is still allowed
            ' with the caret at position 0 or 1, before the point, and refused from position 2 on
            ' unless some text is selected.
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxTotalVentasGral.SelectionLength = 0 AndAlso tbxTotalVentasGral.SelectionStart > tbxTotalVentasGral.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Same keystroke filter for the 1% sales box, which only takes input after btnEditarReducida
   ''' enables it.
   ''' </summary>
   Private Sub tbxVentaGravada1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxVentaGravada1.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxVentaGravada1.Text.Length - 1
         If tbxVentaGravada1.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxVentaGravada1.SelectionLength = 0 AndAlso tbxVentaGravada1.SelectionStart > tbxVentaGravada1.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Same keystroke filter for the 2% sales box.
   ''' </summary>
   Private Sub tbxVentaGravada2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxVentaGravada2.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxVentaGravada2.Text.Length - 1
         If tbxVentaGravada2.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxVentaGravada2.SelectionLength = 0 AndAlso tbxVentaGravada2.SelectionStart > tbxVentaGravada2.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Same keystroke filter for the 4% sales box.
   ''' </summary>
   Private Sub tbxVentaGravada4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxVentaGravada4.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxVentaGravada4.Text.Length - 1
         If tbxVentaGravada4.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxVentaGravada4.SelectionLength = 0 AndAlso tbxVentaGravada4.SelectionStart > tbxVentaGravada4.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Same keystroke filter for the 13% sales box.
   ''' </summary>
   Private Sub tbxVentaGravada13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxVentaGravada13.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxVentaGravada13.Text.Length - 1
         If tbxVentaGravada13.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxVentaGravada13.SelectionLength = 0 AndAlso tbxVentaGravada13.SelectionStart > tbxVentaGravada13.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub


   ''' <summary>
   ''' Builds a new Excel workbook with one sheet holding the three general figures under bold
   ''' headers.
   ''' </summary>
   Private Sub btnExportarProrrataGral_Click(sender As Object, e As EventArgs) Handles btnExportarProrrataGral.Click
      ' Setting en-US changes the UI thread's culture for the rest of the session, not just this
      ' export, so later parsing and formatting in this form use '.' as the decimal separator.
      Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")
      Dim app As Excel.Application
      Dim workBook As Excel.Workbook
      Dim workSheet As Excel.Worksheet

      app = New Excel.Application
      ' With one sheet per new workbook, Worksheets(1) is the only sheet.
      app.SheetsInNewWorkbook = 1
      workBook = app.Workbooks.Add()
      workSheet = workBook.Worksheets(1)

      workSheet.Range("A1:C1").Font.Bold = True
      workSheet.range("A1").Value = "VENTAS GRAVADAS"
      workSheet.range("B1").Value = "VENTAS TOTALES"
      workSheet.range("C1").Value = "PRORRATA GENERAL"

      ' The cells receive the box texts as they stand, and the proration gets a '%' suffix.
      workSheet.range("A2").Value = tbxTotalVentasGravadasGral.Text
      workSheet.range("B2").Value = tbxTotalVentasGral.Text
      workSheet.range("C2").Value = tbxTotalProrrataGral.Text & "%"

      ' Excel is left visible with the new workbook open and unsaved.
      app.Visible = True
   End Sub

   ''' <summary>
   ''' Exports the reduced section: one row per rate in rows 2 to 6, totals in row 8 and a summary
   ''' in rows 10 and 11, with the header row and column A in bold.
   ''' </summary>
   Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
      Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")
      Dim app As Excel.Application
      Dim workBook As Excel.Workbook
      Dim workSheet As Excel.Worksheet

      app = New Excel.Application
      app.SheetsInNewWorkbook = 1
      workBook = app.Workbooks.Add()
      workSheet = workBook.Worksheets(1)

      workSheet.Range("A1:E1").Font.Bold = True
      workSheet.Range("A1:A11").Font.Bold = True
      workSheet.range("A1").Value = "TARIFA IVA"
      workSheet.range("A2").Value = "0%"
      workSheet.range("A3").Value = "1%"
      workSheet.range("A4").Value = "2%"
      workSheet.range("A5").Value = "4%"
      workSheet.range("A6").Value = "13%"

      workSheet.range("A8").Value = "TOTALES"

      workSheet.range("B1").Value = "MONTO DE VENTAS"
      workSheet.range("B2").Value = tbxVentaGravada0.Text
      workSheet.range("B3").Value = tbxVentaGravada1.Text
      workSheet.range("B4").Value = tbxVentaGravada2.Text
      workSheet.range("B5").Value = tbxVentaGravada4.Text
      workSheet.range("B6").Value = tbxVentaGravada13.Text
      workSheet.range("B8").Value = tbxTotalVentasGravadasReducida.Text

      workSheet.range("C1").Value = "MONTO IVA"
      workSheet.range("C2").Value = tbxMontoIva0.Text
      workSheet.range("C3").Value = tbxMontoIva1.Text
      workSheet.range("C4").Value = tbxMontoIva2.Text
      workSheet.range("C5").Value = tbxMontoIva4.Text
      workSheet.range("C6").Value = tbxMontoIva13.Text
      ' The IVA total adds the 1%, 2%, 4% and 13% boxes, parsed under the en-US culture set above.
      ' The 0% box is not included, and non-numeric text in any of the four makes this throw.
      workSheet.range("C8").Value = Convert.ToDecimal(tbxMontoIva1.Text) + Convert.ToDecimal(tbxMontoIva2.Text) + Convert.ToDecimal(tbxMontoIva4.Text) + Convert.ToDecimal(tbxMontoIva13.Text)

      workSheet.range("D1").Value = "PORCENTAJE PARTICIPACION"
      workSheet.range("D2").Value = tbxParticipacion0.Text & "%"
      workSheet.range("D3").Value = tbxParticipacion1.Text & "%"
      workSheet.range("D4").Value = tbxParticipacion2.Text & "%"
      workSheet.range("D5").Value = tbxParticipacion4.Text & "%"
      workSheet.range("D6").Value = tbxParticipacion13.Text & "%"
      ' The share column's total is the literal text "1", not a sum of the share boxes.
      workSheet.range("D8").Value = "1"

      workSheet.range("E1").Value = "TARIFA PROPORCIONAL"
      workSheet.range("E2").Value = tbxProporcional0.Text & "%"
      workSheet.range("E3").Value = tbxProporcional1.Text & "%"
      workSheet.range("E4").Value = tbxProporcional2.Text & "%"
      workSheet.range("E5").Value = tbxProporcional4.Text & "%"
      workSheet.range("E6").Value = tbxProporcional13.Text & "%"
      ' E8 and B11 both show the reduced proration, just as B8 and B10 both show the total taxed
      ' sales.
      workSheet.range("E8").Value = tbxTotalProrrataReducida.Text & "%"

      workSheet.range("A10").Value = "TOTAL VENTAS GRAVADAS:"
      workSheet.range("A11").Value = "TOTAL PRORRATA REDUCIDA:"
      workSheet.range("B10").Value = tbxTotalVentasGravadasReducida.Text
      workSheet.range("B11").Value = tbxTotalProrrataReducida.Text & "%"

      app.Visible = True
   End Sub

   ''' <summary>
   ''' Same keystroke filter for the 0% sales box.
   ''' </summary>
   Private Sub tbxVentaGravada0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxVentaGravada0.KeyPress
      If Convert.ToInt16(e.KeyChar).ToString() = 8 Then
         e.Handled = False
         Exit Sub
      End If
      Dim isPunto As Boolean = False
      Dim decLimitador As Integer = 0

      For ii As Integer = 0 To tbxVentaGravada0.Text.Length - 1
         If tbxVentaGravada0.Text(ii) = "." Then
            isPunto = True
         End If

         If isPunto = True Then
            If Math.Min(Threading.Interlocked.Increment(decLimitador), decLimitador - 1) >= 5 AndAlso tbxVentaGravada0.SelectionLength = 0 AndAlso tbxVentaGravada0.SelectionStart > tbxVentaGravada0.Text.IndexOf("."c) Then
               e.Handled = True
               Exit Sub
            End If
         End If
      Next

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) >= 48 Then
         If CDbl(Convert.ToInt16(e.KeyChar).ToString()) <= 57 Then
            e.Handled = False
            Exit Sub
         End If
      End If

      If CDbl(Convert.ToInt16(e.KeyChar).ToString()) = 46 Then
         e.Handled = isPunto
      Else
         e.Handled = True
      End If
   End Sub
End Class
