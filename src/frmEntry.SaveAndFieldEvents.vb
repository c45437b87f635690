' Saves delivery charge entries from the grid and handles the events of the form's individual
' fields. In new mode, save writes one header with ChargeApp.saveheader and then one detail for
' each checked row under the charge number it returns. In edit mode, save first compares
' timestamps, then writes the header once and every row with ChargeApp.updatedetail. After a save
' the form goes back to search state, reloads the charge through GetEdit, locks the search
' controls and refreshes frmSearch. The other handlers keep the date boxes and pickers in step,
' format the unit price, copy the current grid row into the UOM, currency and price boxes, and run
' combo and date checks on Enter or after validation.
Imports AC01
Imports System.Globalization
Partial Public Class frmEntry

#Region "Save"
    ''' <summary>
    ''' The steps run in a fixed order: culture, CheckValidation, btnFlag, then a branch on
    ''' stateEntry. If stateEntry is neither stateNew nor stateEdit, nothing is written, but the
    ''' Delete lock and the frmSearch refresh at the end still run.
    ''' </summary>
    Private Sub save()
        ' Sets the current thread's culture to en-US so that the conversions below use "." as the
        ' decimal point and "," as the group separator. For example, the amount text "1,250.50"
        ' becomes 1250.5. The setting stays in force after save returns.
        Application.CurrentCulture = New System.Globalization.CultureInfo("EN-US")

        ' i counts header writes, so the header is written at most once per save.
        Dim i As Integer = 0

        ' If CheckValidation returns False, nothing is written and no state changes.
        If CheckValidation() = False Then Exit Sub
        btnFlag(Me)

        If stateEntry = stateNew Then
            Dim amount As Decimal
            Dim length2 As String

            ' Only rows whose first column (the check box) is True are saved in new mode.
            For rowIndex As Integer = 0 To GridEntry.Rows.Count - 1
                If GridEntry.Rows(rowIndex).Cells(0).Value = True Then

                    ' The header is built from the first checked row whose DO number equals
                    ' DONoselected. i stays 0 until such a row appears, so a later matching row
                    ' can still create it.
                    If i = 0 And DONoselected = GridEntry.Rows(rowIndex).Cells("colDONo").Value Then
                        Dim savedHeader As DataTable
                        savedHeader = ChargeApp.saveheader(CbPostPeriod.SelectedValue, TxtDelvCharDate.Text, GridEntry.Rows(rowIndex).Cells("colDONo").Value,
                                               GridEntry.Rows(rowIndex).Cells("colDODate").Value, getCode(GridEntry.Rows(rowIndex).Cells("colHandlingClass").Value),
                                               getCode(GridEntry.Rows(rowIndex).Cells("colCustomer").Value), GridEntry.Rows(rowIndex).Cells("colCustSect").Value,
                                               GridEntry.Rows(rowIndex).Cells("colCustPONo").Value, getCode(GridEntry.Rows(rowIndex).Cells("colLocation").Value),
                                               getCode(GridEntry.Rows(rowIndex).Cells("colPlant").Value), "Y", strUserLogin, My.Application.Info.AssemblyName)
                        ' The first cell of the table returned by saveheader is taken as the new
                        ' charge number, and every detail written after this point is stored under
                        ' it.
                        DCNumber = savedHeader.Rows(0).Item(0)
                        i += 1
                    End If
                    ' Resets amount to 0 for each row, so an empty amount cell saves 0 rather than
                    ' the previous row's amount.
                    amount = Nothing
                    If String.IsNullOrEmpty(GridEntry.Rows(rowIndex).Cells("colAmount").Value) = False Then amount = GridEntry.Rows(rowIndex).Cells("colAmount").Value
                    ' ToString on a DBNull cell gives an empty string, which the next step then
                    ' maps.
                    length2 = GridEntry.Rows(rowIndex).Cells("colLength2").Value.ToString

                    ' An empty second length is sent as the text "NULL". Otherwise the group
                    ' separators are removed, so "1,219" is sent as "1219".
                    If length2 = "" Then
                        length2 = "NULL"
                    Else
                        length2 = length2.Replace(",", "")
                    End If

                    ' Writes one detail per checked row. Text cells are trimmed, coded cells go
                    ' through getCode, and the flag "Y", the login and the assembly name are
                    ' passed along.
                    ChargeApp.savedetail(DCNumber, GridEntry.Rows(rowIndex).Cells("colDcSeqNo").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colSONo").Value.ToString.Trim,
                                    GridEntry.Rows(rowIndex).Cells("colCommercialFlag").Value.ToString.Trim, getCode(GridEntry.Rows(rowIndex).Cells("colTax").Value).ToString.Trim,
                                    getCode(GridEntry.Rows(rowIndex).Cells("colFacility").Value).ToString.Trim,
                                    GridEntry.Rows(rowIndex).Cells("colProdctNo").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colPartNo").Value.ToString.Trim,
                                    GridEntry.Rows(rowIndex).Cells("colPartName").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colModel").Value.ToString.Trim,
                                    getCode(GridEntry.Rows(rowIndex).Cells("colCommodity").Value.ToString.Trim), GridEntry.Rows(rowIndex).Cells("colSpecCd").Value.ToString.Trim,
                                    getCode(GridEntry.Rows(rowIndex).Cells("colCustSpec").Value.ToString.Trim), getCode(GridEntry.Rows(rowIndex).Cells("colCoating").Value.ToString.Trim),
                                    GridEntry.Rows(rowIndex).Cells("colOiling").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colThick").Value.ToString.Trim,
                                    GridEntry.Rows(rowIndex).Cells("colWidth").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colLength1").Value.ToString.Trim,
                                    length2, GridEntry.Rows(rowIndex).Cells("colCase").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colQty").Value.ToString.Trim,
                                    GridEntry.Rows(rowIndex).Cells("colWeight").Value.ToString.Trim, getCode(GridEntry.Rows(rowIndex).Cells("colUOM").Value.ToString.Trim),
                                    getCode(GridEntry.Rows(rowIndex).Cells("colCurrency").Value.ToString.Trim), GridEntry.Rows(rowIndex).Cells("colUnitPrice").Value.ToString.Trim,
                                    amount, "Y", strUserLogin, My.Application.Info.AssemblyName)

                End If
            Next
            ' The form returns to search state, and clearFields runs before GetEdit, so the form
            ' then shows the charge as it was stored under DCNumber.
            ShowMessageBox("ADDED", "", "")
            stateEntry = stateSearch
            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)
            clearFields(Me)

            GetEdit(DCNumber)
            ' These controls are disabled after fieldState and GetEdit so that this setting is the
            ' last one applied, keeping the search criteria fixed while a saved charge is shown.
            CbCustomer.Enabled = False
            TxtDelvDateFrom.Enabled = False
            TxtDelvDateTo.Enabled = False
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            CbHandClass.Enabled = False
            CbDONo.Enabled = False
            btnFind.Enabled = False
            CbPostPeriod.Enabled = False
            TxtDelvCharDate.Enabled = False
            ChkApplyAll.Enabled = False
            CbUom.Enabled = False
            CbCurrency.Enabled = False
            TxtUnitPrice.Enabled = False
        ElseIf stateEntry = stateEdit Then
            ' BitConverter.ToString turns the stored row-version bytes into hyphenated hex text
            ' such as "0A-1B-2C", the form that timeStamp is compared against.
            Dim tblTimestamp As DataTable = ChargeApp.GetTimeStamp(DCNumber)
            Dim CurrentTimeStamp As String = If(tblTimestamp.Rows.Count > 0, BitConverter.ToString(tblTimestamp.Rows(0)("Timestamp")), Nothing)

            ' Optimistic concurrency check. timeStamp must hold the value read when this charge
            ' was loaded, turned into hex text the same way. Otherwise, or when the charge is
            ' gone, the update ends in MULTIUSER.
            If timeStamp.Equals(CurrentTimeStamp) Then
                Dim amount As Decimal
                ' In edit mode every grid row is written, checked or not. If the grid is empty,
                ' neither the header nor any detail is written, yet "UPDATED" is still shown.
                For rowIndex As Integer = 0 To GridEntry.Rows.Count - 1
                    ' i is 0 only on the first pass, so the header is updated once, from row 0's
                    ' values.
                    If i = 0 Then
                        ChargeApp.updateheader(DCNumber, CbPostPeriod.SelectedValue, TxtDelvCharDate.Text, GridEntry.Rows(rowIndex).Cells("colDONo").Value,
                                          GridEntry.Rows(rowIndex).Cells("colDODate").Value, getCode(GridEntry.Rows(rowIndex).Cells("colHandlingClass").Value),
                                          getCode(GridEntry.Rows(rowIndex).Cells("colCustomer").Value), GridEntry.Rows(rowIndex).Cells("colCustSect").Value,
                                          GridEntry.Rows(rowIndex).Cells("colCustPONo").Value, getCode(GridEntry.Rows(rowIndex).Cells("colLocation").Value),
                                          getCode(GridEntry.Rows(rowIndex).Cells("colPlant").Value), "Y", strUserLogin, My.Application.Info.AssemblyName)
                        i += 1
                    End If
                    ' The amount is read for every row and passed to both updatedetail calls.
                    amount = GridEntry.Rows(rowIndex).Cells("colAmount").Value

                    ' Checked rows are sent with the flag "Y" and unchecked rows with "N"; the
                    ' other arguments are the same. Unchecking a row in edit mode therefore
                    ' updates it with "N" rather than skipping it. A DBNull second length is sent
                    ' as "", not as the "NULL" used in new mode.
                    If GridEntry.Rows(rowIndex).Cells(0).Value = True Then
                        ChargeApp.updatedetail(DCNumber, GridEntry.Rows(rowIndex).Cells("colDcSeqNo").Value, GridEntry.Rows(rowIndex).Cells("colSONo").Value, GridEntry.Rows(rowIndex).Cells("colCommercialFlag").Value, getCode(GridEntry.Rows(rowIndex).Cells("colTax").Value), getCode(GridEntry.Rows(rowIndex).Cells("colFacility").Value), GridEntry.Rows(rowIndex).Cells("colProdctNo").Value, GridEntry.Rows(rowIndex).Cells("colPartNo").Value, GridEntry.Rows(rowIndex).Cells("colPartName").Value, GridEntry.Rows(rowIndex).Cells("colModel").Value, getCode(GridEntry.Rows(rowIndex).Cells("colCommodity").Value), GridEntry.Rows(rowIndex).Cells("colSpecCd").Value, getCode(GridEntry.Rows(rowIndex).Cells("colCustSpec").Value), getCode(GridEntry.Rows(rowIndex).Cells("colCoating").Value), GridEntry.Rows(rowIndex).Cells("colOiling").Value, GridEntry.Rows(rowIndex).Cells("colThick").Value, GridEntry.Rows(rowIndex).Cells("colWidth").Value, GridEntry.Rows(rowIndex).Cells("colLength1").Value, If(IsDBNull(GridEntry.Rows(rowIndex).Cells("colLength2").Value), "", GridEntry.Rows(rowIndex).Cells("colLength2").Value), GridEntry.Rows(rowIndex).Cells("colCase").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colQty").Value, GridEntry.Rows(rowIndex).Cells("colWeight").Value, getCode(GridEntry.Rows(rowIndex).Cells("colUOM").Value), getCode(GridEntry.Rows(rowIndex).Cells("colCurrency").Value), GridEntry.Rows(rowIndex).Cells("colUnitPrice").Value, amount, "Y", strUserLogin, My.Application.Info.AssemblyName)
                    Else
                        ChargeApp.updatedetail(DCNumber, GridEntry.Rows(rowIndex).Cells("colDcSeqNo").Value, GridEntry.Rows(rowIndex).Cells("colSONo").Value, GridEntry.Rows(rowIndex).Cells("colCommercialFlag").Value, getCode(GridEntry.Rows(rowIndex).Cells("colTax").Value), getCode(GridEntry.Rows(rowIndex).Cells("colFacility").Value), GridEntry.Rows(rowIndex).Cells("colProdctNo").Value, GridEntry.Rows(rowIndex).Cells("colPartNo").Value, GridEntry.Rows(rowIndex).Cells("colPartName").Value, GridEntry.Rows(rowIndex).Cells("colModel").Value, getCode(GridEntry.Rows(rowIndex).Cells("colCommodity").Value), GridEntry.Rows(rowIndex).Cells("colSpecCd").Value, getCode(GridEntry.Rows(rowIndex).Cells("colCustSpec").Value), getCode(GridEntry.Rows(rowIndex).Cells("colCoating").Value), GridEntry.Rows(rowIndex).Cells("colOiling").Value, GridEntry.Rows(rowIndex).Cells("colThick").Value, GridEntry.Rows(rowIndex).Cells("colWidth").Value, GridEntry.Rows(rowIndex).Cells("colLength1").Value, If(IsDBNull(GridEntry.Rows(rowIndex).Cells("colLength2").Value), "", GridEntry.Rows(rowIndex).Cells("colLength2").Value), GridEntry.Rows(rowIndex).Cells("colCase").Value.ToString.Trim, GridEntry.Rows(rowIndex).Cells("colQty").Value, GridEntry.Rows(rowIndex).Cells("colWeight").Value, getCode(GridEntry.Rows(rowIndex).Cells("colUOM").Value), getCode(GridEntry.Rows(rowIndex).Cells("colCurrency").Value), GridEntry.Rows(rowIndex).Cells("colUnitPrice").Value, amount, "N", strUserLogin, My.Application.Info.AssemblyName)
                    End If
                Next
                ' The same reload and lock sequence as in new mode; GetEdit also brings back the
                ' refreshed data for the next timestamp comparison.
                ShowMessageBox("UPDATED", "", "")
                stateEntry = stateSearch
                btnState(Me, stateEntry)
                fieldState(Me, stateEntry)
                clearFields(Me)
                GetEdit(DCNumber)
                CbCustomer.Enabled = False
                TxtDelvDateFrom.Enabled = False
                TxtDelvDateTo.Enabled = False
                DateTimePicker1.Enabled = False
                DateTimePicker2.Enabled = False
                CbHandClass.Enabled = False
                CbDONo.Enabled = False
                btnFind.Enabled = False
                CbPostPeriod.Enabled = False
                TxtDelvCharDate.Enabled = False
                ChkApplyAll.Enabled = False
                CbUom.Enabled = False
                CbCurrency.Enabled = False
                TxtUnitPrice.Enabled = False
            Else
                ' When the timestamps differ, nothing is written and stateEntry stays stateEdit,
                ' so the user's changes remain on screen.
                ShowMessageBox("MULTIUSER", "", "")
            End If
        End If
        ' Runs after either branch, including after MULTIUSER: while the grid has rows, Delete is
        ' disabled and its label greyed out.
        If GridEntry.Rows.Count > 0 Then
            btnDelete.Enabled = False
            lblDelete.ForeColor = Color.Gray
        End If
        ' Refreshes frmSearch after every path that passed validation, even when the update was
        ' refused.
        frmSearch.refreshData()
    End Sub
#End Region

#Region "Cancel Entry"
    ''' <summary>
    ''' Discards the entry. If a charge number is loaded, it is reloaded from storage through
    ''' GetEdit; otherwise the form is cleared and Edit and Delete are disabled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        btnFlag(Me)
        stateEntry = stateSearch
        ' The period, the charge date and the grid are cleared before either path, so nothing
        ' typed in survives the cancel.
        CbDelvChargYearNo.SelectedValue = ""
        CbDelvChargMonthNo.SelectedValue = ""
        TxtDelvCharDate.Text = ""
        GridEntry.Rows.Clear()
        If DCNumber <> "" Then
            GetEdit(DCNumber)
        Else
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            lblEdit.ForeColor = Color.Gray
            lblDelete.ForeColor = Color.Gray
            ChkApplyAll.Checked = False
            clearFields(Me)
        End If
        ' fieldState and btnState run after the reload or clear, so the search state decides which
        ' controls are usable.
        fieldState(Me, stateEntry)
        btnState(Me, stateEntry)
        ' The price controls are emptied even after a reload; GridEntry_CellEnter fills them again
        ' when a checked row is entered.
        CbUom.SelectedValue = ""
        CbCurrency.SelectedValue = ""
        TxtUnitPrice.Text = ""

        If GridEntry.Rows.Count > 0 Then
            btnDelete.Enabled = False
            lblDelete.ForeColor = Color.Gray
        End If
    End Sub
#End Region

#Region "Form Closing"
    ''' <summary>
    ''' Closing is refused while Save is enabled, so the user has to save or cancel first.
    ''' </summary>
    Private Sub frmEntry_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnSave.Enabled = True Then
            ShowMessageBox("CANCELEDIT", "", "")
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "DateTimePicker"
    Private Sub dtInvFrom_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtInvFrom.CloseUp
        ' An unquoted "/" in a format string is the culture's date separator, unlike
        ' DateTimePicker1_CloseUp, which quotes it to always get a slash. The year and month boxes
        ' get two-digit text, so month 3 gives "03".
        TxtDelvCharDate.Text = dtInvFrom.Value.ToString("dd/MM/yyyy")
        CbDelvChargYearNo.Text = dtInvFrom.Value.ToString("yy")
        CbDelvChargMonthNo.Text = dtInvFrom.Value.ToString("MM")
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        Me.TxtDelvDateFrom.Text = Me.DateTimePicker1.Value.ToString("dd'/'MM'/'yyyy")
        ' The text "/  /" counts as an empty To box. Otherwise both boxes must hold complete
        ' dd/MM/yyyy text for ParseExact, and a To date earlier than the From date is cleared.
        If TxtDelvDateTo.Text.Trim <> "/  /" Then
            Dim dtFrom As DateTime = DateTime.ParseExact(TxtDelvDateFrom.Text.Trim, "dd/MM/yyyy", CultureInfo.InvariantCulture)
            Dim dtTo As DateTime = DateTime.ParseExact(TxtDelvDateTo.Text.Trim, "dd/MM/yyyy", CultureInfo.InvariantCulture)
            If DateTime.Compare(dtTo, dtFrom) < 0 Then
                TxtDelvDateTo.Clear()
            End If
        End If
        ' The To picker's minimum is set to the From date without its time, so To cannot be picked
        ' before From.
        DateTimePicker2.MinDate = New DateTime(DateTimePicker1.Value.Date.Year, DateTimePicker1.Value.Date.Month, DateTimePicker1.Value.Date.Day)
    End Sub

    Private Sub DateTimePicker2_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.CloseUp
        Me.TxtDelvDateTo.Text = Me.DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub
#End Region

#Region "TxtUnitPrice"
    Private Sub TxtUnitPrice_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUnitPrice.Enter
        ' Group commas are removed on entry, so the user edits the bare number. Any comma found on
        ' Leave was therefore typed by the user.
        TxtUnitPrice.Text = TxtUnitPrice.Text.Replace(",", "")
    End Sub

    Private Sub TxtUnitPrice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUnitPrice.Leave
        ' Keeps DefaultCurrency in step with the chosen currency whenever one is selected.
        If Not IsNothing(CbCurrency.SelectedValue) And CbCurrency.Text.Trim <> "" Then
            DefaultCurrency = CbCurrency.SelectedValue
        End If
        ' A comma triggers the NUMERIC message and returns focus to the box. Otherwise the text is
        ' reformatted through FormattingNoDecimalValue.
        If TxtUnitPrice.Text.IndexOf(",") > -1 Then
            ShowMessageBox("NUMERIC", "", "")
            TxtUnitPrice.Select()
        Else
            TxtUnitPrice.Text = FormattingNoDecimalValue(TxtUnitPrice.Text, True, False)
        End If
    End Sub

    Private Sub TxtUnitPrice_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtUnitPrice.KeyDown
        ' Enter moves on to Apply only when the text is numeric and contains no comma; in every
        ' other case it shows NUMERIC and keeps focus in the box.
        If e.KeyCode = Keys.Enter Then
            If IsNumericOnly(TxtUnitPrice.Text) Then
                If TxtUnitPrice.Text.IndexOf(",") > -1 Then
                    ShowMessageBox("NUMERIC", "", "")
                    TxtUnitPrice.Select()
                Else
                    btnApply.Select()
                End If
            Else
                ShowMessageBox("NUMERIC", "", "")
                TxtUnitPrice.Select()
            End If
        End If
    End Sub
#End Region

    Private Sub GridEntry_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridEntry.CellEnter
        ' Only a checked current row fills the UOM, currency and unit price boxes. The unit price
        ' is loaded only when the row has a currency.
        If GridEntry.Rows.Count > 0 And GridEntry.CurrentRow.Cells(0).Value = True Then
            If Not String.IsNullOrEmpty(GridEntry.CurrentRow.Cells("colUOM").Value) Then
                CbUom.SelectedValue = getCode(GridEntry.CurrentRow.Cells("colUOM").Value.ToString)
            End If
            If Not String.IsNullOrEmpty(GridEntry.CurrentRow.Cells("colCurrency").Value) Then
                CbCurrency.SelectedValue = getCode(GridEntry.CurrentRow.Cells("colCurrency").Value)
                DefaultCurrency = CbCurrency.SelectedValue
                TxtUnitPrice.Text = FormattingNoDecimalValue(GridEntry.CurrentRow.Cells("colUnitPrice").Value, True, False)
            End If

            ' The line is identified by its sequence number together with DCNumber when its
            ' invoice status is checked.
            Dim strDcSeqno As String = GridEntry.CurrentRow.Cells("colDcSeqNo").Value.ToString
            ' Lines already invoiced cannot be repriced. Moving on to a line that is not invoiced
            ' opens the price box and Apply again.
            If CheckStatusInvoice(DCNumber, strDcSeqno) = True Then
                TxtUnitPrice.ReadOnly = True
                btnApply.Enabled = False
            Else
                TxtUnitPrice.ReadOnly = False
                btnApply.Enabled = True
            End If
        End If
    End Sub

    Private Sub CbDelvChargYearNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbDelvChargYearNo.KeyDown
        ' Enter moves focus from year to month to charge date only while each value passes
        ' validateComboBox.
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbDelvChargYearNo, CbDelvChargYearNo.Text) Then
                CbDelvChargMonthNo.Select()
            End If
        End If
    End Sub

    Private Sub CbDelvChargMonthNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CbDelvChargMonthNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbDelvChargMonthNo, CbDelvChargMonthNo.Text) Then
                TxtDelvCharDate.Select()
            End If
        End If
    End Sub

    Private Sub CbPostPeriod_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbPostPeriod.Validated
        ' The Validated handlers below check only non-empty text while validateForm is True, and
        ' on failure send focus back to the box. Post Period is also checked as mandatory before
        ' its list check.
        If CbPostPeriod.Text <> "" Then
            If validateForm Then
                If validateMandatory(CbPostPeriod, "Post Period") Then
                    If Not validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                        CbPostPeriod.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CbCustomer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCustomer.Validated
        If CbCustomer.Text <> "" Then
            If validateForm Then
                If Not validateComboBox(CbCustomer, CbCustomer.Text) Then
                    CbCustomer.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub TxtDelvDateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDelvDateFrom.Validated
        If TxtDelvDateFrom.Text <> "" Then
            If validateForm Then
                If Not validateDateFormat(TxtDelvDateFrom, "Delivery Date From") Then
                    TxtDelvDateFrom.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub TxtDelvDateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDelvDateTo.Validated
        If TxtDelvDateTo.Text <> "" Then
            If validateForm Then
                If Not validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then
                    TxtDelvDateTo.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub CbHandClass_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbHandClass.Validated
        If CbHandClass.Text <> "" Then
            If validateForm Then
                If Not validateComboBox(CbHandClass, CbHandClass.Text) Then
                    CbHandClass.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub CbDONo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbDONo.Validated
        If CbDONo.Text <> "" Then
            If validateForm Then
                If Not validateComboBox(CbDONo, CbDONo.Text) Then
                    CbDONo.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub CbUom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbUom.Validated
        ' UOM differs from the handlers above: its mandatory check runs first, even on an empty
        ' box and regardless of validateForm.
        If validateMandatory(CbUom, "UOM") = True Then
            If CbUom.Text <> "" Then
                If validateForm Then
                    If Not validateComboBox(CbUom, CbUom.Text) Then
                        CbUom.Focus()
                    End If
                End If
            End If
        End If
    End Sub
End Class
