' Handles the delivery-charge entry form's buttons: pricing grid rows, switching between new, edit
' and delete modes, saving, and checking the header before a save. Each handler reads and writes
' form-level state (stateEntry, DCNumber, DONoselected, timeStamp, CustomerPONo, ProductNo) shared
' with the form's other members. Mode changes set stateEntry first and then call btnState and
' fieldState, which take that state as their argument. New, Save and Delete are refused when
' fFreeze returns False. Delete loads the charge again through GetEdit only after its timestamp
' check passes, so the copy shown is the one being deleted.
Partial Public Class frmEntry

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim uom As String
        Dim currency As String
        Dim uomCode As String
        Dim unitprice As String
        Dim rowindex As Integer
        Dim amount As Decimal
        Dim price As Decimal
        Dim weight As Decimal
        Dim qty As Decimal
        Dim cases As Decimal
        ' Apply needs a current grid row; without one it shows the no-data message and changes
        ' nothing.
        If GridEntry.CurrentRow Is Nothing OrElse GridEntry.CurrentRow.Index < 0 Then
            ShowMessageBox("NODATASELECTED", "", "")
            Exit Sub
        End If

        uom = ""
        currency = ""
        unitprice = ""
        uomCode = ""

        ' uomCode is the bound code of the selected unit, and it picks the amount formula below;
        ' it stays empty when nothing is selected.
        If Not IsNothing(CbUom.SelectedValue) Then
            uomCode = CbUom.SelectedValue
        End If

        ' A unit, a currency and some price text are all required; if any is missing the no-data
        ' message is shown instead.
        If CbUom.SelectedIndex > -1 And CbCurrency.SelectedIndex > -1 And TxtUnitPrice.Text.Length > 0 Then
            If TxtUnitPrice.Text.Length > 0 And IsNumericOnly(TxtUnitPrice.Text) Then
                ' The entered price is kept here, since a non-commercial row below resets the box.
                Dim enteredPrice As String = TxtUnitPrice.Text
                ' Apply-all walks every grid row but prices only those ticked in the checkbox
                ' column 0, while the other branch prices only rows that are both selected and
                ' ticked.
                If ChkApplyAll.Checked Then
                    For rowindex = 0 To GridEntry.Rows.Count - 1
                        If GridEntry.Rows(rowindex).Cells(0).Value Then
                            ' The commercial flag is looked up by the row's SO number; when no
                            ' flag row comes back, the entered price is used as for a commercial
                            ' order.
                            Dim dttCommFlag As DataTable = ChargeApp.checkCommercialFlag(GridEntry.Rows(rowindex).Cells("colSONo").Value)
                            If dttCommFlag.Rows.Count > 0 Then

                                ' A non-commercial order forces a zero price, and the price box is
                                ' reset to 0 as well; later ticked rows in this pass still take the
                                ' entered price.
                                If dttCommFlag.Rows(0).Item("CommercialFlag").ToString = "N" Then
                                    unitprice = 0
                                    TxtUnitPrice.Text = 0
                                    ShowMessageBox("COMMONMSG", "The price is zero", "SO commercial flag is Non Commercial (N).")

                                Else
                                    unitprice = enteredPrice
                                End If

                            Else
                                unitprice = enteredPrice
                            End If

                            weight = CDec(GridEntry.Rows(rowindex).Cells("colWeight").Value)
                            price = CDec(unitprice)
                            qty = CDec(GridEntry.Rows(rowindex).Cells("colQty").Value)
                            cases = CDec(GridEntry.Rows(rowindex).Cells("colCase").Value)

                            ' The amount depends on the unit: KG is weight times price, MT turns
                            ' kilograms into tonnes first, SH uses quantity, and any other code
                            ' uses cases. For example, weight 2500 at price 40 gives 100000 under
                            ' KG and 2500 / 1000 * 40 = 100 under MT.
                            If uomCode = "KG" Then
                                amount = (weight * price)
                            ElseIf uomCode = "MT" Then
                                amount = (weight / 1000 * price)
                            ElseIf uomCode = "SH" Then
                                amount = (qty * price)
                            Else
                                amount = (cases * price)
                            End If

                            ' The first ticked row stores its customer PO and product in the
                            ' form-level pair, and every later row must match both. On a mismatch
                            ' the pair is cleared and the loop stops, so rows already priced in
                            ' this pass keep their new values. Outside a mismatch the pair is not
                            ' cleared here, so it carries over to the next Apply.
                            If CustomerPONo <> "" And ProductNo <> "" Then
                                If (CustomerPONo = GridEntry.Rows(rowindex).Cells("colCustPONo").Value And ProductNo = GridEntry.Rows(rowindex).Cells("colProdctNo").Value) Then

                                    GridEntry.Rows(rowindex).Cells("colUnitPrice").Value = unitprice
                                    GridEntry.Rows(rowindex).Cells("colAmount").Value = FormattingNoDecimalValue(amount.ToString, False, True)
                                Else
                                    ShowMessageBox("COMMONMSG", "The Price cannot applied", " ProductNo and Customer PO No are different.")
                                    CustomerPONo = ""
                                    ProductNo = ""
                                    Exit Sub
                                End If
                            Else
                                CustomerPONo = GridEntry.Rows(rowindex).Cells("colCustPONo").Value
                                ProductNo = GridEntry.Rows(rowindex).Cells("colProdctNo").Value

                                GridEntry.Rows(rowindex).Cells("colUnitPrice").Value = unitprice
                                GridEntry.Rows(rowindex).Cells("colAmount").Value = FormattingNoDecimalValue(amount.ToString, False, True)
                            End If
                        End If
                    Next
                Else
                    ' In this branch there is no customer PO or product check, and the row's UOM
                    ' and currency cells are also written, which the apply-all branch leaves as
                    ' they were.
                    For Each row As DataGridViewRow In GridEntry.SelectedRows
                        If row.Cells(0).Value Then
                            Dim dttCommFlag As DataTable = ChargeApp.checkCommercialFlag(row.Cells("colSONo").Value)
                            If dttCommFlag.Rows.Count > 0 Then

                                If dttCommFlag.Rows(0).Item("CommercialFlag").ToString = "N" Then
                                    unitprice = 0
                                    TxtUnitPrice.Text = 0
                                    ShowMessageBox("COMMONMSG", "The price is zero", "SO commercial flag is Non Commercial (N).")

                                Else
                                    unitprice = enteredPrice
                                End If

                            Else
                                unitprice = enteredPrice
                            End If

                            weight = CDec(row.Cells("colWeight").Value)
                            price = CDec(unitprice)
                            qty = CDec(row.Cells("colQty").Value)
                            cases = CDec(row.Cells("colCase").Value)

                            If uomCode = "KG" Then
                                amount = (weight * price)
                            ElseIf uomCode = "MT" Then
                                amount = (weight / 1000 * price)
                            ElseIf uomCode = "SH" Then
                                amount = (qty * price)
                            Else
                                amount = (cases * price)
                            End If


                            If Not IsNothing(CbUom.SelectedValue) And Not IsNothing(CbCurrency.SelectedValue) Then
                                ' The combo items are read late-bound as data rows, with the
                                ' code in column 0 and the display text in column 1. The cells
                                ' take "Code - Name" as FindNew writes them, since Save reads
                                ' the code back with getCode.
                                uom = CbUom.SelectedItem.row.itemarray(0) & " - " & CbUom.SelectedItem.row.itemarray(1)
                                currency = CbCurrency.SelectedItem.row.itemarray(0) & " - " & CbCurrency.SelectedItem.row.itemarray(1)
                                row.Cells("colUOM").Value = uom
                                row.Cells("colCurrency").Value = currency
                            End If
                            row.Cells("colUnitPrice").Value = unitprice
                            row.Cells("colAmount").Value = FormattingNoDecimalValue(amount.ToString, False, True)
                        End If
                    Next
                End If
            Else
                ' Price text that IsNumericOnly rejects is refused, and focus returns to the price
                ' box so it can be corrected.
                ShowMessageBox("NUMERIC", "", "")
                TxtUnitPrice.Select()

            End If

        Else
            ShowMessageBox("NODATASELECTED", "", "")

        End If

    End Sub

    ''' <summary>
    ''' Starting a new charge is blocked when fFreeze fails. Otherwise the selected number and DO
    ''' are cleared, so later checks treat the form as holding no record.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        ' stateEntry is set before btnState and fieldState are called, because both take it as the
        ' mode to show.
        stateEntry = stateNew
        DCNumber = ""
        DONoselected = ""
        ChkApplyAll.Checked = False
        clearFields(Me)
        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)
        ' The combos are bound again before their SelectedValue is set to an empty string, so each
        ' one starts with no choice.
        comboboxBinding()
        ' In new mode the charge number, its month and year parts and the date start out empty,
        ' and the three number controls are disabled.
        CbDelvChargMonthNo.Enabled = False
        CbDelvChargYearNo.Enabled = False
        TxtDelvChargNo.Enabled = False
        TxtDelvCharDate.Text = ""
        CbDelvChargYearNo.SelectedValue = ""
        CbDelvChargMonthNo.SelectedValue = ""
        CbPostPeriod.SelectedValue = ""
        CbCustomer.SelectedValue = ""
        CbHandClass.SelectedValue = ""
        CbDONo.SelectedValue = ""
        CbUom.SelectedValue = ""
        CbCurrency.SelectedValue = ""

        CbPostPeriod.Select()

    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim dt As DataTable
        ' Any row from checkNextProcess means the charge has already gone through sales invoicing,
        ' so editing is refused before the mode changes.
        dt = ChargeApp.checkNextProcess(DCNumber)
        If dt.Rows.Count > 0 Then
            ShowMessageBox("COMMONMSG", "You cannot edit", "already sales invoice process")
            Exit Sub
        End If

        stateEntry = stateEdit

        DONoselected = ""
        ' With no charge loaded, Edit falls back to new mode and fills in today's date as
        ' dd/MM/yyyy. The year combo gets the two-digit year, and the month combo gets characters
        ' 4 to 5 of that text, so "03" becomes 3 after CInt.
        If DCNumber = "" Then
            stateEntry = stateNew
            fieldState(Me, stateEntry)
            btnState(Me, stateEntry)
            TxtDelvCharDate.Text = String.Format("{0:dd/MM/yyyy}", Date.Now)
            CbDelvChargYearNo.SelectedValue = String.Format("{0:yy}", Date.Now)
            CbDelvChargMonthNo.SelectedValue = CInt(Mid(TxtDelvCharDate.Text, 4, 2))
        Else
            fieldState(Me, stateEntry)
            btnState(Me, stateEntry)

            ' GetEdit fills the form from the stored charge. The apply group and the unit and
            ' currency combos are then enabled so rows can be priced again.
            GetEdit(DCNumber)
            gpApply.Enabled = True
            CbUom.Enabled = True
            CbCurrency.Enabled = True
        End If


        ' The button and field states are applied once more for whichever mode the branch above
        ' left in stateEntry.
        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)

    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' Saving passes through the same freeze check as New and Delete, and save() does the rest
        ' of the work.
        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If
        save()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If Not fFreeze() Then
            ShowMessageBox("FREEZE", "", "")
            Exit Sub
        End If

        Dim Reply As String
        Dim newTimeStamp As String

        ' An empty charge number means no record is loaded, so there is nothing to delete.
        If TxtDelvChargNo.Text = "" Then
            ShowMessageBox("NORECORD", "", "")
            Exit Sub
        End If

        Dim dttimestamp As DataTable = ChargeApp.GetTimeStamp(DCNumber)
        ' The stored timestamp comes back as bytes and is turned into hex text, as GetEdit does,
        ' so it can be compared with the string captured when the record was loaded.
        If dttimestamp.Rows.Count > 0 Then newTimeStamp = BitConverter.ToString(dttimestamp.Rows(0).Item("Timestamp"))

        ' A changed or missing timestamp means another user saved or removed the record since it
        ' was loaded, so the delete is refused. The charge is reloaded only after this check.
        If timeStamp.Equals(newTimeStamp) = True Then
            GetEdit(DCNumber)
            Reply = MsgBox(msg.fGetSysMessage("DELETE", "", "YESNODEL"), vbQuestion + vbYesNo, msg.fGetmessageType("YESNODEL"))
            If Reply = vbYes Then

                ' Because And is used rather than AndAlso, both deletes run, details first.
                ' Success is reported only when both return True; otherwise the handler exits and
                ' the form keeps its data.
                If ChargeApp.deletedetail(DCNumber, strUserLogin) = True And ChargeApp.deleteheader(DCNumber, strUserLogin) = True Then
                    ShowMessageBox("DELETED", "", "")
                Else
                    Exit Sub
                End If


                ' The temporary "delete" mode sets the buttons and fields for an empty form. The
                ' state then becomes search mode and the search form's list is refreshed so the
                ' removed charge drops out.
                stateEntry = "delete"
                btnState(Me, stateEntry)
                clearFields(Me)
                fieldState(Me, stateEntry)
                GridEntry.Rows.Clear()
                txtCreatedTime.Clear()
                txtCreatedUserId.Clear()
                txtModTime.Clear()
                txtModUser.Clear()

                stateEntry = stateSearch
                Call frmSearch.refreshData()

            Else
                Exit Sub
            End If
        Else
            ShowMessageBox("MULTIUSER", "", "")
        End If


    End Sub

    ''' <summary>
    ''' Checks the header in a fixed order, and the first failure shows its message, sets focus
    ''' where one applies and returns False; True comes only when every check passes.
    ''' </summary>
    Private Function CheckValidation() As Boolean
        Dim bIsValid As Boolean = False
        Dim cntCheckBoxValue As Integer = 0
        For idx = 0 To GridEntry.Rows.Count - 1
            If GridEntry.Rows(idx).Cells(0).Value = True Then
                cntCheckBoxValue = cntCheckBoxValue + 1
            End If
        Next

        If CbPostPeriod.SelectedIndex = -1 Then
            ShowMessageBox("MANDATORY", "Posting Period", "")
            CbPostPeriod.Select()
            bIsValid = False

        ElseIf TxtDelvCharDate.Text.Length < 10 Then
            ShowMessageBox("MANDATORY", "Delivery Charge Date", "")
            TxtDelvCharDate.Select()
            bIsValid = False

        ElseIf stateEntry = "new" And CheckDOAlreadyDC(DONoselected) = True Then
            ShowMessageBox("COMMONMSG", "You cannot use DO No: " & DONoselected, "already exist at another Delivery Charge.")
            bIsValid = False

        ElseIf Not validateDateFormat(TxtDelvCharDate, "Delivery Charge Date") Then
            TxtDelvCharDate.Select()
            bIsValid = False

        ElseIf GridEntry.Rows.Count = 0 Then
            ShowMessageBox("MANDATORY", "Delivery Order data", "")
            bIsValid = False

        Else
            bIsValid = True
        End If

        Return bIsValid
    End Function

End Class
