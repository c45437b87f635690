' Loads one saved delivery charge, found by DCNo, into the entry form for editing, and does
' nothing further when no header row comes back. Header values fill the period, year and month
' combos, the dates and the audit boxes, while the year, month and number are cut from fixed
' positions in DCNo itself. Each detail row becomes one grid row, and the loop leaves form-wide
' fields behind: stateEntry, AlreadyInvoiced, DONoselected, DefaultCurrency and timeStamp. The
' check against the shown date must run before the header date replaces it.
Partial Public Class frmEntry

    ''' <summary>
    ''' DCNo needs at least 11 characters or the Substring calls below throw. For "AB240300012", the
    ''' year is "24", the month is "03" and the number is "00012".
    ''' </summary>
    Public Sub GetEdit(ByVal DCNo As String)
        Dim dtHeader As DataTable = ChargeApp.GetHeader(DCNo)
        Dim dtDetail As DataTable = ChargeApp.GetDetail(DCNo)

        If dtHeader.Rows.Count > 0 Then
            ' The DataSource is cleared first because WinForms refuses Items.Clear while a
            ' DataSource is bound. Rebinding fresh lists each call means the selections set below
            ' match the current master data.
            CbPostPeriod.DataSource = Nothing
            CbPostPeriod.Items.Clear()
            CbPostPeriod.DataSource = MasterLib.GetMstPeriod("AC01DlvCharge")
            CbPostPeriod.DisplayMember = "DisplayText"
            CbPostPeriod.ValueMember = "DisplayValue"

            CbDelvChargYearNo.DataSource = Nothing
            CbDelvChargYearNo.Items.Clear()
            CbDelvChargYearNo.DataSource = MasterLib.GetMstYear
            CbDelvChargYearNo.DisplayMember = "DisplayText"
            CbDelvChargYearNo.ValueMember = "DisplayValue"

            CbDelvChargMonthNo.DataSource = Nothing
            CbDelvChargMonthNo.Items.Clear()
            CbDelvChargMonthNo.DataSource = MasterLib.GetMstMonth
            CbDelvChargMonthNo.DisplayMember = "DisplayText"
            CbDelvChargMonthNo.ValueMember = "DisplayValue"

            ' The SelectedValue assignments come after all three combos are bound, since a value
            ' can only be matched against a list that is already in place.
            CbPostPeriod.SelectedValue = dtHeader.Rows(0)("PostPer")
            ' The year stays a two-character string, but the month goes through CInt, so "03" is
            ' set as the integer 3. Each value has to match the type the matching master list uses
            ' for DisplayValue.
            CbDelvChargYearNo.SelectedValue = DCNo.Substring(2, 2)
            CbDelvChargMonthNo.SelectedValue = CInt(DCNo.Substring(4, 2))
            ' Characters 7 to 11 of DCNo fill the number box, so with "AB240300012" it shows
            ' "00012".
            TxtDelvChargNo.Text = DCNo.Substring(6, 5)

            If dtDetail.Rows.Count > 0 Then
                ' This compares, as dates, against whatever TxtDelvCharDate held before the header
                ' date is loaded below. It must stay ahead of that assignment, or it would compare
                ' against the document's own date.
                Dim shownDate As Date
                ' Only the first detail row's DODate is compared, with its time part dropped. If
                ' the text is empty or not in dd/MM/yyyy form, TryParseExact fails, AndAlso skips
                ' the DODate read, and both controls keep their current enabled state.
                If Date.TryParseExact(TxtDelvCharDate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, shownDate) AndAlso CDate(dtDetail.Rows(0)("DODate")).Date < shownDate Then
                    TxtDelvCharDate.Enabled = False
                    dtInvFrom.Enabled = False
                End If

            End If

            ' The header date is written in the same dd/MM/yyyy form that the check above parses.
            TxtDelvCharDate.Text = CDate(dtHeader.Rows(0)("DCDate")).ToString("dd/MM/yyyy")

            txtCreatedUserId.Text = dtHeader.Rows(0)("EntUserID")
            txtCreatedTime.Text = CDate(dtHeader.Rows(0)("EntTimestamp")).ToString("dd/MM/yyyy HH:mm:ss")

            ' The modifier boxes are only written when ModUserID is present, and nothing here
            ' clears them otherwise. The ModTimestamp is shown as it comes, unlike EntTimestamp,
            ' which is formatted.
            If Not IsDBNull(dtHeader.Rows(0)("ModUserID")) Then
                txtModUser.Text = dtHeader.Rows(0)("ModUserID")
                txtModTime.Text = dtHeader.Rows(0)("ModTimestamp")
            End If

            ' Any status other than "Y" switches the form to delete state, and that includes
            ' DBNull, whose ToString gives "".
            If dtHeader.Rows(0)("Status").ToString <> "Y" Then
                stateEntry = "delete"
            End If

            ' The grid is emptied before the loop, so each Rows.Add puts its new row at index i,
            ' and Rows(i) then points at the row just added.
            GridEntry.Rows.Clear()
            ' AlreadyInvoiced is reset so a flag left from an earlier document cannot carry over
            ' into this one.
            AlreadyInvoiced = False
            If dtDetail.Rows.Count > 0 Then
                For i As Integer = 0 To dtDetail.Rows.Count - 1
                    GridEntry.Rows.Add()
                    GridEntry.Rows(i).Cells("colCheck").Value = True
                    GridEntry.Rows(i).Cells("colDONo").Value = dtDetail.Rows(i)("DONo")
                    ' This is overwritten on every pass, so after the loop DONoselected holds the
                    ' DONo of the last detail row.
                    DONoselected = dtDetail.Rows(i)("DONo")
                    GridEntry.Rows(i).Cells("colDODate").Value = CDate(dtDetail.Rows(i)("DODate")).ToString("dd/MM/yyyy")
                    If Not IsDBNull(dtDetail.Rows(i)("CommercialFlag")) Then
                        GridEntry.Rows(i).Cells("colCommercialFlag").Value = dtDetail.Rows(i)("CommercialFlag")
                    Else
                        GridEntry.Rows(i).Cells("colCommercialFlag").Value = ""
                    End If

                    GridEntry.Rows(i).Cells("colSONo").Value = dtDetail.Rows(i)("SONo")
                    GridEntry.Rows(i).Cells("colCustomer").Value = dtDetail.Rows(i)("CustomerCode") + " - " + dtDetail.Rows(i)("CustomerName")

                    If Not IsDBNull(dtDetail.Rows(i)("HandlingClassCode")) Then
                        GridEntry.Rows(i).Cells("colHandlingClass").Value = dtDetail.Rows(i)("HandlingClassCode") + " - " + dtDetail.Rows(i)("HandlingClassName")
                    Else
                        GridEntry.Rows(i).Cells("colHandlingClass").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("TaxCode")) Then
                        GridEntry.Rows(i).Cells("colTax").Value = dtDetail.Rows(i)("TaxCode") + " - " + dtDetail.Rows(i)("TaxName")
                    Else
                        GridEntry.Rows(i).Cells("colTax").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("FacilityCode")) Then
                        GridEntry.Rows(i).Cells("colFacility").Value = dtDetail.Rows(i)("FacilityCode") + " - " + dtDetail.Rows(i)("FacilityName")
                    Else
                        GridEntry.Rows(i).Cells("colFacility").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("LocationCode")) Then
                        GridEntry.Rows(i).Cells("colLocation").Value = dtDetail.Rows(i)("LocationCode") + " - " + dtDetail.Rows(i)("LocationName")
                    Else
                        GridEntry.Rows(i).Cells("colLocation").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("PlantCode")) Then
                        GridEntry.Rows(i).Cells("colPlant").Value = dtDetail.Rows(i)("PlantCode") + " - " + dtDetail.Rows(i)("PlantName")
                    Else
                        GridEntry.Rows(i).Cells("colPlant").Value = ""
                    End If


                    GridEntry.Rows(i).Cells("colCustPONo").Value = dtDetail.Rows(i)("CustPONo")
                    If Not IsDBNull(dtDetail.Rows(i)("ProductNo")) Then
                        GridEntry.Rows(i).Cells("colProdctNo").Value = dtDetail.Rows(i)("ProductNo")
                    Else
                        GridEntry.Rows(i).Cells("colProdctNo").Value = ""
                    End If

                    GridEntry.Rows(i).Cells("colPartNo").Value = dtDetail.Rows(i)("PartNo")
                    GridEntry.Rows(i).Cells("colPartName").Value = dtDetail.Rows(i)("PartName")

                    If Not IsDBNull(dtDetail.Rows(i)("Model")) Then
                        GridEntry.Rows(i).Cells("colModel").Value = dtDetail.Rows(i)("Model")
                    Else
                        GridEntry.Rows(i).Cells("colModel").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("CommodityCode")) Then
                        GridEntry.Rows(i).Cells("colCommodity").Value = dtDetail.Rows(i)("CommodityCode") + " - " + dtDetail.Rows(i)("CommodityName")
                    Else
                        GridEntry.Rows(i).Cells("colCommodity").Value = ""
                    End If


                    If Not IsDBNull(dtDetail.Rows(i)("SpecificationCode")) Then
                        GridEntry.Rows(i).Cells("colSpec").Value = dtDetail.Rows(i)("SpecificationCode") + " - " + dtDetail.Rows(i)("SpecificationName")
                        GridEntry.Rows(i).Cells("colSpecCd").Value = dtDetail.Rows(i)("SpecificationCode")
                    Else
                        GridEntry.Rows(i).Cells("colSpec").Value = ""
                        GridEntry.Rows(i).Cells("colSpecCd").Value = ""
                    End If

                    ' A coating code counts as blank when it is DBNull, "" or "-". Because And
                    ' evaluates all three tests, a DBNull value still gets past the ToString
                    ' calls, since DBNull.ToString gives "".
                    If Not IsDBNull(dtDetail.Rows(i)("CoatingCode")) And dtDetail.Rows(i)("CoatingCode").ToString <> "" And dtDetail.Rows(i)("CoatingCode").ToString <> "-" Then
                        GridEntry.Rows(i).Cells("colCoating").Value = dtDetail.Rows(i)("CoatingCode") + " - " + dtDetail.Rows(i)("CoatingName")
                    Else
                        GridEntry.Rows(i).Cells("colCoating").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("Oiling")) Then
                        GridEntry.Rows(i).Cells("colOiling").Value = dtDetail.Rows(i)("Oiling")
                    Else
                        GridEntry.Rows(i).Cells("colOiling").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("Thick")) Then
                        GridEntry.Rows(i).Cells("colThick").Value = dtDetail.Rows(i)("Thick")
                    Else
                        GridEntry.Rows(i).Cells("colThick").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("Width")) Then
                        GridEntry.Rows(i).Cells("colWidth").Value = dtDetail.Rows(i)("Width")
                    Else
                        GridEntry.Rows(i).Cells("colWidth").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("Length1")) Then
                        GridEntry.Rows(i).Cells("colLength1").Value = dtDetail.Rows(i)("Length1")
                    Else
                        GridEntry.Rows(i).Cells("colLength1").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("Length2")) Then
                        GridEntry.Rows(i).Cells("colLength2").Value = dtDetail.Rows(i)("Length2")
                    Else
                        GridEntry.Rows(i).Cells("colLength2").Value = ""
                    End If

                    If Not IsDBNull(dtDetail.Rows(i)("UOM")) Then
                        GridEntry.Rows(i).Cells("colUOM").Value = dtDetail.Rows(i)("UOM")
                    Else
                        GridEntry.Rows(i).Cells("colUOM").Value = ""
                    End If


                    ' Case, Qty and Weight share one formatting call with both flags False. Price
                    ' and Amount below each set a different flag.
                    GridEntry.Rows(i).Cells("colCase").Value = FormattingNoDecimalValue(dtDetail.Rows(i)("Case"), False, False)
                    GridEntry.Rows(i).Cells("colQty").Value = FormattingNoDecimalValue(dtDetail.Rows(i)("Qty"), False, False)
                    GridEntry.Rows(i).Cells("colWeight").Value = FormattingNoDecimalValue(dtDetail.Rows(i)("Weight"), False, False)

                    If Not IsDBNull(dtDetail.Rows(i)("CurrencyCode")) Then
                        GridEntry.Rows(i).Cells("colCurrency").Value = dtDetail.Rows(i)("CurrencyCode") + " - " + dtDetail.Rows(i)("CurrencyName")
                        ' DefaultCurrency is rewritten on every row, so the last detail row
                        ' decides it. That row falls back to "IDR" when its currency is null, even
                        ' if earlier rows had a code.
                        DefaultCurrency = dtDetail.Rows(i)("CurrencyCode")
                    Else
                        GridEntry.Rows(i).Cells("colCurrency").Value = ""
                        DefaultCurrency = "IDR"
                    End If
                    GridEntry.Rows(i).Cells("colUnitPrice").Value = FormattingNoDecimalValue(dtDetail.Rows(i)("Price"), True, False)
                    GridEntry.Rows(i).Cells("colAmount").Value = FormattingNoDecimalValue(dtDetail.Rows(i)("Amount"), False, True)
                    If Not IsDBNull(dtDetail.Rows(i)("CustomerSection")) Then
                        GridEntry.Rows(i).Cells("colCustSect").Value = dtDetail.Rows(i)("CustomerSection")
                    Else
                        GridEntry.Rows(i).Cells("colCustSect").Value = ""
                    End If
                    GridEntry.Rows(i).Cells("colDcSeqNo").Value = dtDetail.Rows(i)("DCSeqNo")
                    ' This is the same DBNull test as the IsDBNull checks elsewhere, written as a
                    ' comparison.
                    If dtDetail.Rows(i)("CustSpecCode") Is DBNull.Value = False Then
                        GridEntry.Rows(i).Cells("colCustSpec").Value = dtDetail.Rows(i)("CustSpecCode") + " - " + dtDetail.Rows(i)("CustSpecName")
                    Else
                        GridEntry.Rows(i).Cells("colCustSpec").Value = ""
                    End If
                    ' A single row with a non-null NextProcess is enough to set AlreadyInvoiced,
                    ' and later rows never clear it.
                    If Not IsDBNull(dtDetail.Rows(i)("NextProcess")) Then
                        If AlreadyInvoiced = False Then
                            AlreadyInvoiced = True
                        End If
                    End If

                Next
                ' The warning only fires while stateEntry still equals stateSearch. The header
                ' status test above may already have set it to "delete", which would skip the
                ' warning here. After the warning, the form is moved to delete state as well.
                If AlreadyInvoiced = True And stateEntry = stateSearch Then

                    ShowMessageBox("ALREADYNEXT", "Delivery Charge", "have Sales Invoice.")
                    stateEntry = "delete"
                End If

                ' This removes the selection highlight that is left on the current row after the
                ' grid is filled. It only runs when detail rows were added.
                Me.GridEntry.CurrentRow.Selected = False

            End If
            ' The header Timestamp bytes are turned into hex text, which keeps every byte (the
            ' default encoding does not: under Mono it is UTF-8). Any later comparison of
            ' timeStamp must use the same conversion to get the same string.
            timeStamp = BitConverter.ToString(dtHeader.Rows(0)("Timestamp"))
        End If

    End Sub

End Class
