' Fills lookup combo boxes when the form loads, prepares it for a new entry or a search, and runs
' a delivery order search that rebuilds GridEntry from the table returned by ChargeApp.FindNew.
' Enter-key handlers move focus through the search fields to Find, then on to UOM, currency and
' unit price, and each step runs only if its validation passes. The check box in column 0 lets the
' user tick rows from one DO number only, which is held in DONoselected. In new state, ticking a
' row runs the search again for that DO with every row pre-ticked. A ticked row can be unticked
' only when CheckStatusInvoice returns False. The handlers share DONoselected, DefaultCurrency,
' stateEntry and DCNumber.
Partial Public Class frmEntry

    ''' <summary>
    ''' DO number whose rows are ticked in the grid; an empty string means none is selected.
    ''' btnFind_Click and a successful untick reset it so another DO can be picked.
    ''' </summary>
    Dim DONoselected As String = ""
    Public CustomerPONo As String = String.Empty
    Public ProductNo As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The combo boxes are bound before the state is applied, so clearFields and the blank
    ''' SelectedValue assignments act on lists that are already loaded.
    ''' </summary>
    Private Sub frmEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
        lblUserName.Text = ChargeApp.getUsername(strUserLogin)
        comboboxBinding()
        RaiseCloseUpUnderMono(dtInvFrom, DateTimePicker1, DateTimePicker2)
        btnFlag(Me)
        validateForm = True
        If stateEntry = stateNew Then
            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)
            Call clearFields(Me)
            TxtDelvCharDate.Text = ""
            CbDelvChargYearNo.SelectedValue = ""
            CbDelvChargMonthNo.SelectedValue = ""
        Else
            ' Any state other than stateNew is forced to search. The record for DCNumber is loaded
            ' through GetEdit before btnState and fieldState set the buttons and fields for that
            ' state.
            stateEntry = stateSearch
            GetEdit(DCNumber)

            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)

        End If
        ' When fFreeze returns False the three panels are disabled after the state setup, which
        ' overrides whatever btnState and fieldState enabled.
        If Not fFreeze() Then
            pnlBtn.Enabled = False
            pnlHeader.Enabled = False
            pnlEntry.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Each combo gets its DataSource, then DisplayMember and ValueMember; most are then set to ""
    ''' so they start with nothing chosen. Period, year and month are not cleared here, and Load
    ''' blanks year and month only in new state.
    ''' </summary>
    Sub comboboxBinding()
        ' The period list is asked for by the simple name of the running assembly.
        CbPostPeriod.DataSource = MasterLib.GetMstPeriod(Reflection.Assembly.GetExecutingAssembly.GetName.Name)
        CbPostPeriod.DisplayMember = "DisplayText"
        CbPostPeriod.ValueMember = "DisplayValue"

        CbDelvChargYearNo.DataSource = MasterLib.GetMstYear()
        CbDelvChargYearNo.DisplayMember = "DisplayText"
        CbDelvChargYearNo.ValueMember = "DisplayValue"

        CbDelvChargMonthNo.DataSource = MasterLib.GetMstMonth()
        CbDelvChargMonthNo.DisplayMember = "DisplayText"
        CbDelvChargMonthNo.ValueMember = "DisplayValue"

        CbCustomer.DataSource = MasterLib.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
        CbCustomer.SelectedValue = ""

        CbHandClass.DataSource = MasterLib.GetMstHandlingClass
        CbHandClass.DisplayMember = "HandlingClassName"
        CbHandClass.ValueMember = "HandlingClassCode"
        CbHandClass.SelectedValue = ""

        CbDONo.DataSource = ChargeApp.GetDONo()
        CbDONo.DisplayMember = "DONo"
        CbDONo.ValueMember = "DONo"
        CbDONo.SelectedValue = ""

        CbUom.DataSource = ChargeApp.GetUOM
        CbUom.DisplayMember = "UOMName"
        CbUom.ValueMember = "UOM"
        CbUom.SelectedValue = ""

        CbCurrency.DataSource = MasterLib.GetMstCurrency
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"
        CbCurrency.SelectedValue = ""
    End Sub
    ''' <summary>
    ''' Keeps the clock label current, in day/month/year 24-hour format.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' The grid is about to be rebuilt with no ticks, so any earlier DO selection and unit
        ' price are dropped first.
        DONoselected = ""
        TxtUnitPrice.Clear()
        If CbDONo.SelectedValue <> "" Then
            ' status True means FindNew never pre-ticks rows when called from the Find button,
            ' even with a DO filter.
            FindNew(CbDONo.SelectedValue, True)
        Else
            FindNew(Nothing, True)
        End If
    End Sub
    ''' <summary>
    ''' The parameter CbDONo hides the combo box field of the same name, so inside this method
    ''' CbDONo is the DO number string, or Nothing for no filter. The date range is passed as the
    ''' raw textbox text.
    ''' </summary>
    Private Sub FindNew(CbDONo As String, status As Boolean)
        Dim dt As DataTable = ChargeApp.FindNew(CbCustomer.SelectedValue, TxtDelvDateFrom.Text, TxtDelvDateTo.Text, CbHandClass.SelectedValue, CbDONo)
        ' The grid is cleared before the row count is checked, so a search with no results leaves
        ' an empty grid and shows NOTFOUND.
        GridEntry.Rows.Clear()
        If dt.Rows.Count > 0 Then
            ' 1-based running number written to colDcSeqNo, so grid row index 0 gets 1, row 1 gets
            ' 2, and so on.
            Dim no = 1
            For i = 0 To dt.Rows.Count - 1
                GridEntry.Rows.Add()
                GridEntry.Rows(i).Cells("colDONo").Value = dt.Rows(i).Item("DONo")
                ' DODate is stored as dd/MM/yyyy text. The click handler takes the month and year
                ' from fixed positions in this string, so the format must stay as it is.
                GridEntry.Rows(i).Cells("colDODate").Value = CDate(dt.Rows(i).Item("DODate")).ToString("dd/MM/yyyy")
                ' A null column becomes "" rather than DBNull, so the later String.IsNullOrEmpty
                ' checks and ToString calls on these cells get a string.
                If Not IsDBNull(dt.Rows(i).Item("CommercialFlag")) Then
                    GridEntry.Rows(i).Cells("colCommercialFlag").Value = dt.Rows(i).Item("CommercialFlag")
                Else
                    GridEntry.Rows(i).Cells("colCommercialFlag").Value = ""
                End If
                GridEntry.Rows(i).Cells("colSONo").Value = dt.Rows(i).Item("SONo")
                ' Code and name are joined as "code - name". getCode is later used on these joined
                ' values to set combo SelectedValue.
                GridEntry.Rows(i).Cells("colCustomer").Value = dt.Rows(i).Item("CustomerCode") + " - " + dt.Rows(i).Item("CustomerName")
                GridEntry.Rows(i).Cells("colHandlingClass").Value = dt.Rows(i).Item("HandlingClassCode") + " - " + dt.Rows(i).Item("HandlingClassName")
                If Not IsDBNull(dt.Rows(i).Item("TaxCode")) Then
                    GridEntry.Rows(i).Cells("colTax").Value = dt.Rows(i).Item("TaxCode") + " - " + dt.Rows(i).Item("TaxName")
                Else
                    GridEntry.Rows(i).Cells("colTax").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("FacilityCode")) Then
                    GridEntry.Rows(i).Cells("colFacility").Value = dt.Rows(i).Item("FacilityCode") + " - " + dt.Rows(i).Item("FacilityName")
                Else
                    GridEntry.Rows(i).Cells("colFacility").Value = ""
                End If
                GridEntry.Rows(i).Cells("colLocation").Value = dt.Rows(i).Item("LocationCode") + " - " + dt.Rows(i).Item("LocationName")
                GridEntry.Rows(i).Cells("colPlant").Value = dt.Rows(i).Item("PlantCode") + " - " + dt.Rows(i).Item("PlantName")
                GridEntry.Rows(i).Cells("colCustPONo").Value = dt.Rows(i).Item("CustPONo")
                If Not IsDBNull(dt.Rows(i).Item("ProductNo")) Then
                    GridEntry.Rows(i).Cells("colProdctNo").Value = dt.Rows(i).Item("ProductNo")
                Else
                    GridEntry.Rows(i).Cells("colProdctNo").Value = ""
                End If
                GridEntry.Rows(i).Cells("colPartNo").Value = dt.Rows(i).Item("PartNo")
                GridEntry.Rows(i).Cells("colPartName").Value = dt.Rows(i).Item("PartName")
                If Not IsDBNull(dt.Rows(i).Item("Model")) Then
                    GridEntry.Rows(i).Cells("colModel").Value = dt.Rows(i).Item("Model")
                Else
                    GridEntry.Rows(i).Cells("colModel").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("CommodityCode")) Then
                    GridEntry.Rows(i).Cells("colCommodity").Value = dt.Rows(i).Item("CommodityCode") + " - " + dt.Rows(i).Item("CommodityName")
                Else
                    GridEntry.Rows(i).Cells("colCommodity").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i).Item("SpecificationCode")) Then

                    GridEntry.Rows(i).Cells("colSpec").Value = dt.Rows(i).Item("SpecificationCode") + " - " + dt.Rows(i).Item("SpecificationName")
                    GridEntry.Rows(i).Cells("colSpecCd").Value = dt.Rows(i).Item("SpecificationCode")
                Else
                    GridEntry.Rows(i).Cells("colSpec").Value = ""
                    GridEntry.Rows(i).Cells("colSpecCd").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("CoatingCode")) Then
                    GridEntry.Rows(i).Cells("colCoating").Value = dt.Rows(i).Item("CoatingCode") + " - " + dt.Rows(i).Item("CoatingName")
                Else
                    GridEntry.Rows(i).Cells("colCoating").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("Oiling")) Then
                    GridEntry.Rows(i).Cells("colOiling").Value = dt.Rows(i).Item("Oiling")
                Else
                    GridEntry.Rows(i).Cells("colOiling").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("Thick")) Then
                    GridEntry.Rows(i).Cells("colThick").Value = dt.Rows(i).Item("Thick")
                Else
                    GridEntry.Rows(i).Cells("colThick").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("Width")) Then
                    GridEntry.Rows(i).Cells("colWidth").Value = dt.Rows(i).Item("Width")
                Else
                    GridEntry.Rows(i).Cells("colWidth").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i).Item("Length1")) Then
                    GridEntry.Rows(i).Cells("colLength1").Value = dt.Rows(i).Item("Length1")
                Else
                    GridEntry.Rows(i).Cells("colLength1").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("Length2")) Then
                    GridEntry.Rows(i).Cells("colLength2").Value = dt.Rows(i).Item("Length2")
                Else
                    GridEntry.Rows(i).Cells("colLength2").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i).Item("UOM")) Then
                    GridEntry.Rows(i).Cells("colUOM").Value = dt.Rows(i).Item("UOM") + " - " + dt.Rows(i).Item("UOMName")
                Else
                    ' A null UOM is shown as "KG - KG" instead of blank, so the non-empty UOM
                    ' checks later pass and select that code.
                    GridEntry.Rows(i).Cells("colUOM").Value = "KG - KG"
                End If

                GridEntry.Rows(i).Cells("colCase").Value = dt.Rows(i).Item("Case")
                ' Each numeric column passes its own pair of flags to FormattingNoDecimalValue:
                ' False/False for qty and weight, True/False for price, False/True for amount.
                GridEntry.Rows(i).Cells("colQty").Value = FormattingNoDecimalValue(dt.Rows(i).Item("Qty"), False, False)
                GridEntry.Rows(i).Cells("colWeight").Value = FormattingNoDecimalValue(dt.Rows(i).Item("Weight"), False, False)
                If Not IsDBNull(dt.Rows(i).Item("CurrencyCode")) Then
                    GridEntry.Rows(i).Cells("colCurrency").Value = dt.Rows(i).Item("CurrencyCode") + " - " + dt.Rows(i).Item("CurrencyName")


                    ' DefaultCurrency is overwritten on each row that has a currency, so after the
                    ' loop it holds the currency of the last such row.
                    DefaultCurrency = dt.Rows(i).Item("CurrencyCode")

                Else
                    GridEntry.Rows(i).Cells("colCurrency").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i).Item("Price")) Then
                    GridEntry.Rows(i).Cells("colUnitPrice").Value = FormattingNoDecimalValue(dt.Rows(i).Item("Price"), True, False)
                Else
                    GridEntry.Rows(i).Cells("colUnitPrice").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("Amount")) Then
                    GridEntry.Rows(i).Cells("colAmount").Value = FormattingNoDecimalValue(dt.Rows(i).Item("Amount"), False, True)
                Else
                    GridEntry.Rows(i).Cells("colAmount").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i).Item("CustomerSection")) Then
                    GridEntry.Rows(i).Cells("colCustSect").Value = dt.Rows(i).Item("CustomerSection")
                Else
                    GridEntry.Rows(i).Cells("colCustSect").Value = ""
                End If
                ' This sequence number is read back in GridEntry_CellContentClick as the DcSeqNo
                ' passed to CheckStatusInvoice.
                GridEntry.Rows(i).Cells("colDcSeqNo").Value = no
                If Not dt.Rows(i).Item("CustSpecCode") Is DBNull.Value Then
                    GridEntry.Rows(i).Cells("colCustSpec").Value = dt.Rows(i).Item("CustSpecCode") + " - " + dt.Rows(i).Item("CustSpecName")

                Else
                    GridEntry.Rows(i).Cells("colCustSpec").Value = ""

                End If
                ' Rows are pre-ticked only when a DO number was given and status is False, which
                ' is the call made from GridEntry_CellContentClick.
                If Not IsNothing(CbDONo) And status = False Then
                    GridEntry.Rows(i).Cells("colCheck").Value = True
                End If
                no = no + 1
            Next
            ' The apply group, unit price input and Apply button are enabled once at least one row
            ' has come back.
            gpApply.Enabled = True
            TxtUnitPrice.ReadOnly = False
            btnApply.Enabled = True
            GridEntry.ClearSelection()
            ' A Nothing string equals "" in VB comparison, so an unfiltered search, such as the
            ' one from btnFind_Click with no DO chosen, takes the empty branch and preselects
            ' nothing.
            If CbDONo = "" Then
            Else

                ' With a DO filter, UOM, currency and unit price are copied from row 0 into the
                ' inputs, and row 0 is highlighted.
                If Not String.IsNullOrEmpty(GridEntry.Rows(0).Cells("colUOM").Value) Then
                    CbUom.SelectedValue = getCode(GridEntry.Rows(0).Cells("colUOM").Value.ToString())
                End If
                If Not String.IsNullOrEmpty(GridEntry.Rows(0).Cells("colCurrency").Value) Then
                    CbCurrency.SelectedValue = getCode(GridEntry.Rows(0).Cells("colCurrency").Value.ToString())
                End If

                If Not String.IsNullOrEmpty(GridEntry.Rows(0).Cells("colUnitPrice").Value) Then
                    TxtUnitPrice.Text = FormattingNoDecimalValue(GridEntry.Rows(0).Cells("colUnitPrice").Value, True, False)
                End If
                GridEntry.Rows(0).Selected = True

            End If
        Else
            ' Runs when the query returned no rows; the grid was already emptied above.
            ShowMessageBox("NOTFOUND", "", "")
        End If
    End Sub
    Private Sub CbPostPeriod_KeyDown(sender As Object, e As KeyEventArgs) Handles CbPostPeriod.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Post period must be both non-empty and a valid combo entry before focus moves on to
            ' the delivery charge date.
            If validateMandatory(CbPostPeriod, "Post Period") Then
                If validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                    TxtDelvCharDate.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub TxtDelvCharDate_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvCharDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtDelvCharDate, "Delivery Charge Date") Then
                CbCustomer.Focus()
            Else
                ' An invalid date keeps focus on the date box so the user can correct it at once.
                TxtDelvCharDate.Select()
            End If
        End If
    End Sub
    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Customer is not mandatory; only validateComboBox has to pass before moving on.
            If validateComboBox(CbCustomer, CbCustomer.Text) Then
                TxtDelvDateFrom.Focus()
            End If
        End If
    End Sub
    Private Sub TxtDelvDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only the date format is validated before moving on to the end date.
            If validateDateFormat(TxtDelvDateFrom, "Delivery Date From") Then
                TxtDelvDateTo.Focus()
            End If
        End If
    End Sub
    Private Sub TxtDelvDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then
                CbHandClass.Focus()
            End If
        End If
    End Sub
    Private Sub CbHandClass_KeyDown(sender As Object, e As KeyEventArgs) Handles CbHandClass.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbHandClass, CbHandClass.Text) Then
                CbDONo.Focus()
            End If
        End If
    End Sub
    Private Sub CbDONo_KeyDown(sender As Object, e As KeyEventArgs) Handles CbDONo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbDONo, CbDONo.Text) Then
                btnFind.Focus()
            End If
        End If
    End Sub
    Private Sub btnFind_KeyDown(sender As Object, e As KeyEventArgs) Handles btnFind.KeyDown
        ' Enter on Find moves to UOM only once the grid has rows; with an empty grid focus stays
        ' on the button.
        If GridEntry.Rows.Count > 0 And e.KeyCode = Keys.Enter Then
            CbUom.Focus()
        End If
    End Sub
    Private Sub CbUom_KeyDown(sender As Object, e As KeyEventArgs) Handles CbUom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' UOM must be non-empty and a valid list entry before focus moves to currency.
            If validateMandatory(CbUom, "UOM") Then
                If validateComboBox(CbUom, CbUom.Text) Then
                    CbCurrency.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub CbCurrency_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(CbCurrency, "Currency") Then
                ' DefaultCurrency is updated only when a value is chosen and the text is not
                ' blank. Both sides are evaluated because And does not short-circuit.
                If Not IsNothing(CbCurrency.SelectedValue) And CbCurrency.Text.Trim <> "" Then
                    DefaultCurrency = CbCurrency.SelectedValue
                End If
                ' The unit price is reformatted with the same flags FindNew uses for colUnitPrice
                ' before focus moves to it.
                TxtUnitPrice.Text = FormattingNoDecimalValue(TxtUnitPrice.Text, True, False)
                TxtUnitPrice.Focus()
            End If
        End If
    End Sub
    Private Sub GridEntry_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridEntry.CellContentClick
        ' Acts only on the check box column and never in search state. CurrentCell.Value still
        ' holds the value from before the click, so False means the user is ticking the row and
        ' True means unticking it.
        If e.ColumnIndex = 0 And stateEntry <> stateSearch Then
            If GridEntry.CurrentCell.Value = False Then
                ' Clicking a row of the DO that is already selected skips straight to ticking it.
                ' A new DO is accepted only when nothing is selected; otherwise a message is shown
                ' and the handler exits, leaving the row unticked.
                If DONoselected <> GridEntry.CurrentRow.Cells("colDONo").Value Then
                    If DONoselected = "" Then
                        DONoselected = GridEntry.CurrentRow.Cells("colDONo").Value
                        ' UOM, currency, DefaultCurrency and unit price are taken from the clicked
                        ' row only when its UOM cell is non-empty.
                        If GridEntry.CurrentRow.Cells("colUOM").Value.ToString() <> "" Then
                            CbUom.SelectedValue = getCode(GridEntry.CurrentRow.Cells("colUOM").Value.ToString())
                            CbCurrency.SelectedValue = getCode(GridEntry.CurrentRow.Cells("colCurrency").Value)
                            DefaultCurrency = CbCurrency.SelectedValue
                            TxtUnitPrice.Text = FormattingNoDecimalValue(GridEntry.CurrentRow.Cells("colUnitPrice").Value, True, False)
                        End If
                        ' doDate is dd/MM/yyyy text as written by FindNew. For "15/03/2024",
                        ' Substring(8, 2) gives "24" for the year combo and Substring(3, 2) gives
                        ' "03".
                        doDate = GridEntry.CurrentRow.Cells("colDODate").Value
                        TxtDelvCharDate.Text = doDate
                        CbDelvChargYearNo.SelectedValue = doDate.Substring(8, 2)
                        ' Converting to Integer drops the leading zero, so "03" becomes 3 and 3 is
                        ' the value assigned to the month combo.
                        Dim monthNo As Integer = doDate.Substring(3, 2)


                        CbDelvChargMonthNo.SelectedValue = monthNo

                        ' In new state the grid is queried again for this DO only, with status
                        ' False so every returned row comes back ticked. In other states, unticked
                        ' rows with the same DO number are ticked in place.
                        If stateEntry = stateNew Then

                            FindNew(DONoselected, False)
                        Else
                            For i = 0 To GridEntry.Rows.Count - 1
                                If GridEntry.Rows(i).Cells(0).Value = False Then

                                    Dim rowDONo = GridEntry.Rows(i).Cells("colDONo").Value.ToString()
                                    If rowDONo = DONoselected Then
                                        GridEntry.Rows(i).Cells(0).Value = True
                                    End If
                                End If
                            Next
                        End If

                    Else
                        ShowMessageBox("COMMONMSG", "You cannot select another DO No.", "DO No.: " + DONoselected + " already selected.")
                        Exit Sub
                    End If
                End If
                GridEntry.CurrentCell.Value = True ' Makes it so I dont have to click twice to check the box in the first cell
            ElseIf GridEntry.CurrentCell.Value = True Then

                ' Unticking asks CheckStatusInvoice with DCNumber and the row's colDcSeqNo. Only a
                ' False result allows it.
                Dim DcNo As String = DCNumber
                Dim DcSeqNo As String = GridEntry.CurrentRow.Cells("colDcSeqNo").Value.ToString()

                If CheckStatusInvoice(DcNo, DcSeqNo) = False Then
                    ' On success, the UOM, currency, DefaultCurrency and unit price are cleared,
                    ' every ticked row of the selected DO is unticked, and DONoselected is emptied
                    ' so another DO can be chosen.
                    GridEntry.CurrentCell.Value = False
                    CbUom.SelectedValue = ""
                    CbCurrency.SelectedValue = ""
                    DefaultCurrency = String.Empty
                    TxtUnitPrice.Clear()
                    For i = 0 To GridEntry.Rows.Count - 1
                        If GridEntry.Rows(i).Cells(0).Value = True Then

                            Dim rowDONo = GridEntry.Rows(i).Cells("colDONo").Value.ToString()
                            If rowDONo = DONoselected Then
                                GridEntry.Rows(i).Cells(0).Value = False
                            End If
                        End If
                    Next
                    DONoselected = ""
                Else
                    ' When CheckStatusInvoice returns True the row stays ticked and the
                    ' ALREADYNEXTDETAIL message is shown instead.
                    ShowMessageBox("ALREADYNEXTDETAIL", "Delivery Charge", "have Invoice Number")
                End If

            End If
        Else
        End If

    End Sub

End Class
