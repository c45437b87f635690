' Part of the entry form that checks the currency selection, limits unit-price keystrokes and asks
' the database whether matching active records already exist. Hovering over Cancel clears the
' shared validateForm flag and leaving sets it again, so a currency change made while the pointer
' is on Cancel passes only the mandatory check. Both lookups double single quotes before putting
' values into SQL text and return True when any row comes back.
Partial Public Class frmEntry

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Event Handlers"

    Private Sub CbCurrency_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCurrency.Validated

        If validateMandatory(CbCurrency, "Currency") Then
            ' An empty currency passes the mandatory check and then stops here, so neither the
            ' default currency nor the price changes.
            If CbCurrency.Text = "" Then
                Exit Sub
            End If
            If validateForm Then
                ' A failed check only moves focus back, and the default-currency update and price
                ' reformat still run.
                If Not validateComboBox(CbCurrency, CbCurrency.Text) Then
                    CbCurrency.Focus()
                End If
                If Not IsNothing(CbCurrency.SelectedValue) And CbCurrency.Text.Trim <> "" Then
                    DefaultCurrency = CbCurrency.SelectedValue
                End If
                TxtUnitPrice.Text = FormattingNoDecimalValue(TxtUnitPrice.Text, True, False)
            End If
        End If
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        validateForm = False
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        validateForm = True
    End Sub


#End Region

    Private Function CheckStatusInvoice(ByVal dcNo As String, ByVal dcSeqNo As String) As Boolean 'return true if status invoice is Y
        Dim DT As DataTable
        Dim SQL As String = "SELECT * FROM ACT_SlsInv_Detail a WHERE a.Status='Y' AND a.DCNo = '" & Replace(dcNo, "'", "''") & "' AND a.DCSeqNo = '" & Replace(dcSeqNo, "'", "''") & "'"
        DT = DAL.GetDataTable(SQL)
        If DT.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Sub TxtUnitPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtUnitPrice.KeyPress
        If Not IsNumericOnly(e.KeyChar) Then
            ' Digits, backspace and '.' are accepted, so more than one decimal point can be typed.
            If e.KeyChar = Chr(Keys.Back) Or e.KeyChar = "."c Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Public Function CheckDOAlreadyDC(ByVal doNo As String) As Boolean
        Dim SQL As String
        ' The join means a DO counts only when its active DC has at least one detail row.
        SQL = "SELECT * FROM ACT_DC a JOIN ACT_DC_Detail b ON a.DCNo=b.DCNo WHERE a.Status='Y' AND a.DONo='" & Replace(doNo, "'", "''") & "'"
        Dim DT As DataTable
        DT = DAL.GetDataTable(SQL)
        If DT.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
