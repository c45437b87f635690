''' <summary>
''' Drives the delivery charge entry screen end to end. Each test starts the program through
''' Harness.RunProgram, clicks buttons and grid ticks as a user would, and checks fields, grid
''' cells, the recorded message-box texts and, once the program has closed, the rows left in the
''' database. The private helpers form the common paths: NewCharge goes from the search screen's New
''' through Find to a ticked line, FindAndTick and Apply repeat the find, tick and price steps, and
''' EditCharge opens a saved charge from the search list and starts Edit with row 0 current.
''' Assertions placed after RunProgram read Harness.Messages and the database as the program left
''' them.
''' </summary>
Public Class EntryTests
    ''' <summary>
    ''' Returns the cell's raw Value, so expected strings such as "3,000,000" are compared with the
    ''' grid's own formatted text, not with numbers.
    ''' </summary>
    Private Shared Function Cell(ByVal entry As frmEntry, ByVal row As Integer, ByVal column As String) As Object
        Return entry.GridEntry.Rows(row).Cells(column).Value
    End Function

    ''' <summary>
    ''' Reads one column down every row in grid order; tests compare it with arrays such as {True,
    ''' True}, so each Value must match in type as well as content.
    ''' </summary>
    Private Shared Function Column(ByVal entry As frmEntry, ByVal name As String) As Object()
        Return entry.GridEntry.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(name).Value).ToArray
    End Function

    ''' <summary>
    ''' New on the search screen, then Find by the customer (all when empty) and tick a line.
    ''' </summary>
    Private Shared Function NewCharge(ByVal customer As String, ByVal tickRow As Integer) As frmEntry
        Harness.Forms.frmSearch.btnNew.PerformClick()
        Dim entry = Harness.Forms.frmEntry
        ' An empty customer leaves the combo untouched, so Find lists the lines of every customer
        ' and tickRow counts within that longer list, where row 6 is DO0005.
        If customer <> "" Then entry.CbCustomer.SelectedValue = customer
        FindAndTick(entry, tickRow)
        Return entry
    End Function

    Private Shared Sub FindAndTick(ByVal entry As frmEntry, ByVal row As Integer)
        ' Find runs before each tick, so the row index counts lines of the freshly found list, not
        ' the lines shown after an earlier tick.
        entry.btnFind.PerformClick()
        Harness.Tick(entry.GridEntry, row)
    End Sub

    Private Shared Sub Apply(ByVal entry As frmEntry, ByVal price As String)
        ' The price goes in as typed text, so the Apply handler does its own parsing of the box.
        entry.TxtUnitPrice.Text = price
        entry.btnApply.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the charge and starts Edit with its first line selected, as a click on it does.
    ''' </summary>
    Private Shared Function EditCharge(ByVal dcNo As String) As frmEntry
        Dim entry = Harness.Open(dcNo)
        entry.btnEdit.PerformClick()
        ' Moving the current cell is what the Edit test relies on to decide whether Apply is
        ' enabled for a line; Selected repeats what a mouse click also does.
        entry.GridEntry.CurrentCell = entry.GridEntry.Rows(0).Cells("colDONo")
        entry.GridEntry.Rows(0).Selected = True
        Return entry
    End Function

    <Fact>
    Public Sub New_charge_is_found_ticked_priced_and_saved()
        Harness.RunProgram(Sub()
                               Dim entry = NewCharge("C001", 0)
                               ' Ticking row 0 of C001's lines ticks both lines of DO0001, and the
                               ' date, year and month default to 01/12/2026, 26 and 12; the year
                               ' comes back as text, the month as a number.
                               Assert.Equal({"DO0001", "DO0001"}, Column(entry, "colDONo"))
                               Assert.Equal({True, True}, Column(entry, "colCheck"))
                               Assert.Equal("01/12/2026", entry.TxtDelvCharDate.Text)
                               Assert.Equal("26", entry.CbDelvChargYearNo.SelectedValue)
                               Assert.Equal(12, entry.CbDelvChargMonthNo.SelectedValue)
                               Apply(entry, "1200")
                               ' 3,000,000 ÷ 1,200 gives a basis of 2,500, the weight the currency
                               ' test reads on the same first line; the amount shows separators
                               ' and no decimals.
                               Assert.Equal("3,000,000", Cell(entry, 0, "colAmount"))
                               entry.CbPostPeriod.SelectedValue = "202612"
                               entry.btnSave.PerformClick()
                               Assert.Contains("INFORMATION: I003 - Data has been added.", Harness.Messages)
                               ' The sample data holds two charges, so the new one is numbered
                               ' 00003, and the search list shows it as DC, year 26, month 12 and
                               ' that number.
                               Assert.Equal("00003", entry.TxtDelvChargNo.Text)
                               Assert.Contains("DC261200003", Harness.Forms.frmSearch.GridSearch.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDCNo").Value)))
                           End Sub)
        ' Read after the program has closed: both DO0001 lines are stored in KG and IDR with
        ' Length2 left null, and the header keeps the DO number with Status Y.
        Dim lines = Harness.Query("SELECT UOM, CurrencyCode, Price, Amount, Length2 FROM ACT_DC_Detail WHERE DCNo = 'DC261200003' ORDER BY DCSeqNo").Rows
        Assert.Equal(2, lines.Count)
        Assert.Equal(New Object() {"KG", "IDR", 1200.0, 3000000.0, DBNull.Value}, lines(0).ItemArray)
        Assert.Equal("DO0001", Harness.Query("SELECT DONo FROM ACT_DC WHERE DCNo = 'DC261200003' AND Status = 'Y'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub A_DO_already_charged_is_refused()
        Harness.RunProgram(Sub()
                               Dim entry = NewCharge("", 6)
                               Assert.Equal({"DO0005"}, Column(entry, "colDONo"))
                               entry.CbPostPeriod.SelectedValue = "202612"
                               ' DO0005 is already tied to a sample charge, so Save is refused
                               ' with W006, stays enabled, and ACT_DC still holds only its two
                               ' sample charges.
                               entry.btnSave.PerformClick()
                               Assert.True(entry.btnSave.Enabled)
                           End Sub)
        Assert.Contains("WARNING: W006 - You cannot use DO No: DO0005 already exist at another Delivery Charge.", Harness.Messages)
        Assert.Equal(2, Harness.Query("SELECT DCNo FROM ACT_DC").Rows.Count)
    End Sub

    <Fact>
    Public Sub Ticking_a_line_takes_its_whole_DO_and_unticking_releases_it()
        Harness.RunProgram(Sub()
                               Dim entry = NewCharge("C001", 2)
                               Assert.Equal({"DO0002", "DO0002"}, Column(entry, "colDONo"))
                               Assert.Equal({True, True}, Column(entry, "colCheck"))
                               ' Ticking one line of DO0002 ticks every line of that DO and fills
                               ' the unit price from it, shown with four decimals.
                               Assert.Equal("40.0000", entry.TxtUnitPrice.Text)
                               ' Ticking the other line of the same DO unticks both and clears the
                               ' price, so the DO is released as a whole.
                               Harness.Tick(entry.GridEntry, 1)
                               Assert.Equal({False, False}, Column(entry, "colCheck"))
                               Assert.Equal("", entry.TxtUnitPrice.Text)
                           End Sub)
    End Sub

    <Fact>
    Public Sub Apply_prices_by_weight_tonnes_quantity_or_cases()
        Dim amounts As New List(Of Object)
        Harness.RunProgram(Sub()
                               Dim entry = NewCharge("", 0)
                               Apply(entry, "10")
                               amounts.Add(Cell(entry, 0, "colAmount"))
                               ' The six-item price array is indexed by row, so only its entries
                               ' 2, 4 and 5 (40, 5000, 25000) are ever used.
                               For Each row In {2, 4, 5}
                                   FindAndTick(entry, row)
                                   Apply(entry, {"", "", "40", "", "5000", "25000"}(row))
                                   ' After a tick the grid holds only the ticked DO's lines, so
                                   ' row 0 is the line just priced.
                                   amounts.Add(Cell(entry, 0, "colAmount"))
                               Next
                           End Sub)
        ' Worked: 10 × 2,500 = 25,000 by weight; 40 gives 100.00 with two decimals; 5,000 gives
        ' 50,000 and 25,000 gives 100,000, bases of 10 and 4.
        Assert.Equal({"25,000", "100.00", "50,000", "100,000"}, amounts)
    End Sub

    <Fact>
    Public Sub Non_commercial_orders_are_priced_zero_and_apply_all_needs_one_PO_and_product()
        Harness.RunProgram(Sub()
                               Dim entry = NewCharge("C001", 4)
                               Apply(entry, "800")
                               ' Row 4 of C001's lines starts with a non-commercial line, so Apply
                               ' 800 leaves its unit price and amount at 0.
                               Assert.Equal({"0", "0"}, {Cell(entry, 0, "colUnitPrice"), Cell(entry, 0, "colAmount")})
                               ' With apply-all on, one Apply prices every line of the DO: 10
                               ' gives 25,000 and 12,500 (bases 2,500 and 1,250) on DO0001, and 50
                               ' gives 100.00 and 60.00 on DO0002.
                               entry.ChkApplyAll.Checked = True
                               FindAndTick(entry, 0)
                               Apply(entry, "10")
                               Assert.Equal({"25,000", "12,500"}, Column(entry, "colAmount"))
                               FindAndTick(entry, 2)
                               Apply(entry, "50")
                               Assert.Equal({"100.00", "60.00"}, Column(entry, "colAmount"))
                               FindAndTick(entry, 4)
                               Apply(entry, "10")
                               ' On row 4's DO the lines differ in product or customer PO, so
                               ' apply-all is refused; the non-commercial first line stays 0 while
                               ' the second shows 2,000 at price 10.
                               Assert.Equal({"0", "2,000"}, Column(entry, "colAmount"))
                           End Sub)
        ' Only W006 texts are compared, in order, so other messages do not disturb the check; the
        ' double space is the program's own text.
        Assert.Equal({"WARNING: W006 - The price is zero SO commercial flag is Non Commercial (N).", "WARNING: W006 - The Price cannot applied  ProductNo and Customer PO No are different.",
                      "WARNING: W006 - The price is zero SO commercial flag is Non Commercial (N)."}, Harness.Messages.Where(Function(m) m.Contains("W006")))
    End Sub

    <Fact>
    Public Sub Edit_reprices_and_updates_the_charge()
        Harness.RunProgram(Sub()
                               ' The header date is moved and a second line (800 on a weight of
                               ' 250, so 200,000) is added before opening, so the screen loads two
                               ' lines.
                               Harness.Execute("UPDATE ACT_DC SET DCDate = '2027-01-03' WHERE DCNo = 'DC261200002'")
                               Harness.Execute("INSERT INTO ACT_DC_Detail (DCNo, DCSeqNo, SONo, PartNo, PartName, [Case], Qty, Weight, Price, Amount, Status, ProgramID, EntUserID, EntTimestamp) VALUES ('DC261200002', 2, 'SO0001', 'PN501', 'Frame', 1, 10, 250, 800, 200000, 'Y', 'AC01DlvCharge', 'ADMIN', '2026-12-05 09:00:00.000')")
                               Dim entry = EditCharge("DC261200002")
                               Assert.False(entry.TxtDelvCharDate.Enabled)
                               ' The second line is invoiced while the screen is already in Edit,
                               ' so the invoice check must run again as the current cell moves:
                               ' Apply turns off on row 1 and back on at row 0.
                               Harness.Execute("INSERT INTO ACT_SlsInv_Detail (SlsInvNo, SlsInvSeqNo, DCNo, DCSeqNo, Status) VALUES ('SI261200002', 1, 'DC261200002', 2, 'Y')")
                               entry.GridEntry.CurrentCell = entry.GridEntry.Rows(1).Cells("colDONo")
                               Assert.False(entry.btnApply.Enabled)
                               entry.GridEntry.CurrentCell = entry.GridEntry.Rows(0).Cells("colDONo")
                               Assert.True(entry.btnApply.Enabled)
                               Apply(entry, "900")
                               entry.btnSave.PerformClick()
                               Assert.Contains("INFORMATION: I004 - Data has been updated.", Harness.Messages)
                               Assert.False(entry.btnSave.Enabled)
                           End Sub)
        ' ModUserID records ADMIN, the user the harness passes to Main.
        Assert.Equal(New Object() {"KG", "IDR", 900.0, 450000.0, "ADMIN"}, Harness.Query("SELECT UOM, CurrencyCode, Price, Amount, ModUserID FROM ACT_DC_Detail WHERE DCNo = 'DC261200002' AND DCSeqNo = 1").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub Edit_is_refused_once_changed_by_another_user_or_invoiced()
        Harness.RunProgram(Sub()
                               Dim entry = EditCharge("DC261200002")
                               Apply(entry, "900")
                               ' Changing the header's customer PO behind the open screen makes
                               ' Save fail with E002 and stay enabled, so the stored price stays
                               ' 800.
                               Harness.Execute("UPDATE ACT_DC SET CustPONo = 'PO2003A' WHERE DCNo = 'DC261200002'")
                               entry.btnSave.PerformClick()
                               Assert.True(entry.btnSave.Enabled)
                               entry.btnCancel.PerformClick()
                               Harness.Execute("INSERT INTO ACT_SlsInv_Detail (SlsInvNo, SlsInvSeqNo, DCNo, DCSeqNo, Status) VALUES ('SI261200002', 1, 'DC261200002', 1, 'Y')")
                               entry.btnEdit.PerformClick()
                               Assert.False(entry.btnSave.Enabled)
                           End Sub)
        Assert.Contains("ERROR: E002 - The data has been changed by another user. Please reload it.", Harness.Messages)
        Assert.Contains("WARNING: W006 - You cannot edit already sales invoice process", Harness.Messages)
        Assert.Equal(800.0, Harness.Query("SELECT Price FROM ACT_DC_Detail WHERE DCNo = 'DC261200002'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Delete_voids_a_charge_once_its_lines_are_unticked()
        Harness.RunProgram(Sub()
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Dim entry = Harness.Forms.frmEntry
                               ' On a new, empty entry Delete is raised through OnClick so its
                               ' handler runs even if the button is disabled, which PerformClick
                               ' would skip; it answers W010.
                               Harness.Raise(entry.btnDelete, "OnClick", EventArgs.Empty)
                               entry.btnCancel.PerformClick()
                               entry = EditCharge("DC261200002")
                               ' Unticking the charge's only line and saving leaves the grid
                               ' empty.
                               Harness.Tick(entry.GridEntry, 0)
                               entry.btnSave.PerformClick()
                               Assert.Equal(0, entry.GridEntry.Rows.Count)
                               ' A change by another user makes this Delete fail with E002 before
                               ' any question, and the header stays Y.
                               Harness.Execute("UPDATE ACT_DC SET CustPONo = 'PO2003A' WHERE DCNo = 'DC261200002'")
                               entry.btnDelete.PerformClick()
                               Assert.Equal("Y", Harness.Query("SELECT Status FROM ACT_DC WHERE DCNo = 'DC261200002'").Rows(0)(0))
                               ' Reopening loads the changed header, so this Delete asks Q001,
                               ' answered Yes by the harness, voids header and lines to N and
                               ' shows the charge as Inactive.
                               entry = Harness.Open("DC261200002")
                               entry.btnDelete.PerformClick()
                               Dim row = Harness.Forms.frmSearch.GridSearch.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("colDCNo").Value = "DC261200002")
                               Assert.Equal("Inactive", row.Cells("colStatus").Value)
                           End Sub)
        Assert.Equal({"WARNING: W010 - No record to process.", "ERROR: E002 - The data has been changed by another user. Please reload it.", "QUESTION: Q001 - Do you want to DELETE this data?", "INFORMATION: I002 - Data has been deleted."},
                     Harness.Messages.Where(Function(m) {"W010", "E002", "Q001", "I002"}.Any(Function(code) m.Contains(code))))
        Assert.Equal(New Object() {"N", "N"}, Harness.Query("SELECT h.Status, d.Status FROM ACT_DC h JOIN ACT_DC_Detail d ON d.DCNo = h.DCNo WHERE h.DCNo = 'DC261200002'").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub Cancel_reloads_the_saved_charge_or_clears_a_new_one()
        Harness.RunProgram(Sub()
                               Dim entry = EditCharge("DC261200002")
                               Apply(entry, "900")
                               Assert.Equal("450,000", Cell(entry, 0, "colAmount"))
                               ' Cancel in Edit reloads the stored line, 400,000 at 800, and
                               ' leaves Save disabled.
                               entry.btnCancel.PerformClick()
                               Assert.Equal("400,000", Cell(entry, 0, "colAmount"))
                               Assert.False(entry.btnSave.Enabled)
                               entry.btnNew.PerformClick()
                               FindAndTick(entry, 0)
                               ' Cancel on a new charge clears the grid and number and leaves Edit
                               ' disabled.
                               entry.btnCancel.PerformClick()
                               Assert.Equal(0, entry.GridEntry.Rows.Count)
                               Assert.Equal("", entry.TxtDelvChargNo.Text)
                               Assert.False(entry.btnEdit.Enabled)
                           End Sub)
    End Sub

    <Fact>
    Public Sub Frozen_entry_refuses_New_Save_and_Delete_and_opens_locked()
        Harness.RunProgram(Sub()
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Dim entry = Harness.Forms.frmEntry
                               ' The setting is switched after the screen is open, so each click
                               ' checks it: Save, New and Delete report E001 once each, three in
                               ' all, and Cancel does not.
                               Harness.Execute("UPDATE SYS_Setting SET SettingValue = 'N' WHERE SettingCode = 'UNFREEZE'")
                               entry.btnSave.PerformClick()
                               entry.btnCancel.PerformClick()
                               entry.btnNew.PerformClick()
                               Harness.Raise(entry.btnDelete, "OnClick", EventArgs.Empty)
                               entry.Close()
                               ' An entry screen opened while frozen has its button and entry
                               ' panels disabled.
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Assert.False(Harness.Forms.frmEntry.pnlBtn.Enabled)
                               Assert.False(Harness.Forms.frmEntry.pnlEntry.Enabled)
                           End Sub)
        Assert.Equal(3, Harness.Messages.Where(Function(m) m = "ERROR: E001 - Data entry is frozen.").Count)
    End Sub

    <Fact>
    Public Sub Date_pickers_fill_their_boxes_and_clear_an_earlier_To_date()
        Harness.RunProgram(Sub()
                               Dim search = Harness.Forms.frmSearch
                               ' A To date earlier than the From date picked next is cleared to
                               ' the empty mask.
                               search.TxtDelvDateTo.Text = "03/12/2026"
                               Pick(search.DateTimePicker1, New Date(2026, 12, 5))
                               Assert.Equal("05/12/2026", search.TxtDelvDateFrom.Text)
                               Assert.Equal("/  /", search.TxtDelvDateTo.Text.Trim)
                               Pick(search.DateTimePicker2, New Date(2026, 12, 20))
                               Assert.Equal("20/12/2026", search.TxtDelvDateTo.Text)
                               search.btnNew.PerformClick()
                               Dim entry = Harness.Forms.frmEntry
                               ' Picking on the entry screen fills the charge date and sets year
                               ' and month to match.
                               Pick(entry.dtInvFrom, New Date(2026, 12, 7))
                               Assert.Equal({"07/12/2026", "26", "12"}, {entry.TxtDelvCharDate.Text, entry.CbDelvChargYearNo.Text, entry.CbDelvChargMonthNo.Text})
                           End Sub)
    End Sub

    ''' <summary>
    ''' Picks a day as Mono's picker does it: the calendar drops down, the day becomes the value,
    ''' and focus comes back to the picker as the calendar closes.
    ''' </summary>
    Private Shared Sub Pick(ByVal picker As DateTimePicker, ByVal day As Date)
        Harness.Raise(picker, "OnDropDown", EventArgs.Empty)
        picker.Value = day
        Harness.Raise(picker, "OnGotFocus", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Amounts_take_the_currency_decimals_and_New_the_profile_currency()
        Harness.RunProgram(Sub()
                               ' Every profile row gets USD before New, which copies it into
                               ' AppGlobals.DefaultCurrency.
                               Harness.Execute("UPDATE MST_USCProfile_Detail SET BaseCurr = 'USD'")
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Assert.Equal("USD", AppGlobals.DefaultCurrency)
                               Dim entry = Harness.Forms.frmEntry
                               entry.btnFind.PerformClick()
                               ' Found lines already carry prices: row 0 shows no decimals (1,000
                               ' × 2,500), row 2 four for price and two for amount, so decimals
                               ' follow each line's currency, not the USD default.
                               Assert.Equal({"2,500", "1,000", "2,500,000"}, {Cell(entry, 0, "colWeight"), Cell(entry, 0, "colUnitPrice"), Cell(entry, 0, "colAmount")})
                               Assert.Equal({"40.0000", "100.00"}, {Cell(entry, 2, "colUnitPrice"), Cell(entry, 2, "colAmount")})
                           End Sub)
    End Sub
End Class
