' Enables or disables five percentage combo boxes, numbered 11 to 15, each according to the
' condition combo box with the same number. When a condition box's selection changes, its handler
' checks the value: "02" enables the matching percentage box and moves focus to it, and any other
' value repaints and disables it. The handlers share no state, so each pair works on its own.
Partial Public Class frmDocumentosRecepcionMultiples
    Inherits System.Windows.Forms.Form

    Private Sub cmbCondicionImpuesto15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto15.SelectedIndexChanged
        ' The test compares the string form of SelectedValue, so a bound value of "2" instead of
        ' "02" would disable the box.
        If cmbCondicionImpuesto15.SelectedValue.ToString = "02" Then
            cbmPorcentaje15.Enabled = True
            ' Focus comes after enabling because a disabled control cannot take focus.
            cbmPorcentaje15.Focus()
        Else
            ' Refresh only repaints the box, so it keeps its last selected percentage while
            ' disabled.
            cbmPorcentaje15.Refresh()
            cbmPorcentaje15.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto14.SelectedIndexChanged
        If cmbCondicionImpuesto14.SelectedValue.ToString = "02" Then
            cbmPorcentaje14.Enabled = True
            cbmPorcentaje14.Focus()
        Else
            cbmPorcentaje14.Refresh()
            cbmPorcentaje14.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto13.SelectedIndexChanged
        If cmbCondicionImpuesto13.SelectedValue.ToString = "02" Then
            cbmPorcentaje13.Enabled = True
            cbmPorcentaje13.Focus()
        Else
            cbmPorcentaje13.Refresh()
            cbmPorcentaje13.Enabled = False
        End If
    End Sub

    Private Sub cmbCondicionImpuesto12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto12.SelectedIndexChanged
        If cmbCondicionImpuesto12.SelectedValue.ToString = "02" Then
            cbmPorcentaje12.Enabled = True
            cbmPorcentaje12.Focus()
        Else
            cbmPorcentaje12.Refresh()
            cbmPorcentaje12.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Pair 11 follows the same rule as pairs 12 to 15.
    ''' </summary>
    Private Sub cmbCondicionImpuesto11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCondicionImpuesto11.SelectedIndexChanged
        If cmbCondicionImpuesto11.SelectedValue.ToString = "02" Then
            cbmPorcentaje11.Enabled = True
            cbmPorcentaje11.Focus()
        Else
            cbmPorcentaje11.Refresh()
            cbmPorcentaje11.Enabled = False
        End If
    End Sub

End Class
