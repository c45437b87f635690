' Searches delivery charge records and hands a chosen record to the shared frmEntry default
' instance. On load it logs the user's session, binds the filter combo boxes and starts the clock.
' The search button passes every filter to ChargeApp.GetSearch and copies the returned rows into
' GridSearch. New opens frmEntry blank, and a double-click opens it with the selected record, but
' both refuse while frmEntry's Save button is enabled. The shared globals stateEntry, stateList
' and DCNumber carry state between the forms, and closing is blocked unless stateEntry is
' "search".
Imports AC01DlvCharge.AppGlobals
Imports System.Reflection
Public Class frmSearch
    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'INSERT LOG TIME
        If MasterLib.checkExistSysLogUSerDetail(AppGlobals.strUserLogin.Trim(), Assembly.GetExecutingAssembly().GetName().Name) = False Then
            MasterLib.insertLogUserDetail(AppGlobals.strUserLogin.Trim(), Assembly.GetExecutingAssembly().GetName().Name)
        Else
            MasterLib.updateLogUserDetail(AppGlobals.strUserLogin.Trim(), Assembly.GetExecutingAssembly().GetName().Name)
        End If
        ' Both state values are set before btnFlag(Me) runs.
        stateEntry = "search"
        stateList = stateEntry
        btnFlag(Me)

        lblUsername.Text = ChargeApp.getUsername(strUserLogin)
        Timer1.Start()
        bindCombobox()
        ' Binding a DataSource selects the first item, so the filters are cleared only after
        ' bindCombobox and each combo starts with no choice.
        CbPostPeriod.SelectedValue = ""
        CbHandClass.SelectedValue = ""
        CbCustomer.SelectedValue = ""
        RaiseCloseUpUnderMono(DateTimePicker1, DateTimePicker2)

    End Sub
    Sub bindCombobox()
        ' Each combo shows one column and returns another as SelectedValue, and refreshData passes
        ' that value straight to GetSearch. Periods are requested per program by assembly name.
        CbPostPeriod.DataSource = MasterLib.GetMstPeriod(Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        CbPostPeriod.DisplayMember = "DisplayText"
        CbPostPeriod.ValueMember = "DisplayValue"
        'CODE ENTRY Handling Class
        CbHandClass.DataSource = MasterLib.GetMstHandlingClass
        CbHandClass.DisplayMember = "HandlingClassName"
        CbHandClass.ValueMember = "HandlingClassCode"
        'CODE ENTRY Customer
        CbCustomer.DataSource = MasterLib.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        stateEntry = stateNew
        ' Clearing DCNumber means frmEntry is not tied to an existing record.
        DCNumber = ""
        frmEntry.ChkApplyAll.Checked = False
        DefaultCurrency = GetDefaultCurrency()

        ' There are three cases. If frmEntry is not open, it is shown. If it is open with Save
        ' enabled, an edit is unsaved, so it is brought forward with CANCELEDIT and left
        ' untouched. Otherwise the open window is reset in place for a new entry.
        If Application.OpenForms().OfType(Of frmEntry).Any = False Then
            frmEntry.Show()
        Else
            If frmEntry.btnSave.Enabled Then
                frmEntry.Activate()
                frmEntry.btnSave.Select()
                ShowMessageBox("CANCELEDIT", "", "")
            Else
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
                frmEntry.comboboxBinding()
                btnState(frmEntry, stateEntry)
                clearFields(frmEntry)
                fieldState(frmEntry, stateEntry)
                frmEntry.GridEntry.Rows.Clear()
                ' The entry defaults to today's date. The year combo gets the two-digit year, and
                ' the month combo gets characters 4–5 of the dd/MM/yyyy text, which are MM, so
                ' "08" becomes the integer 8.
                frmEntry.TxtDelvCharDate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
                frmEntry.CbDelvChargYearNo.SelectedValue = String.Format("{0:yy}", DateTime.Now)
                frmEntry.CbDelvChargMonthNo.SelectedValue = CInt(Mid(frmEntry.TxtDelvCharDate.Text, 4, 2))
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs)
        TxtDelvDateFrom.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs)
        TxtDelvDateTo.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        refreshData()
    End Sub
    ''' <summary>
    ''' Public, so it can be called to refill the grid. The grid is cleared first, so row index num
    ''' always matches the table row index while filling. An empty result leaves the grid empty and
    ''' shows NOTFOUND.
    ''' </summary>
    Public Sub refreshData()

        Dim searchResult As DataTable
        Dim num As Integer
        stateList = "search"
        btnFlag(Me)

        GridSearch.Rows.Clear()
        searchResult = ChargeApp.GetSearch(CbPostPeriod.SelectedValue, TxtDelvChargeNo.Text, CbHandClass.SelectedValue, CbCustomer.SelectedValue, TxtDelvDateFrom.Text, TxtDelvDateTo.Text, TxtCustPONo.Text, TxtDelvOrdNo.Text, strAdminStatus)
        If searchResult.Rows.Count > 0 Then
            ' Only when strAdminStatus is "Y" does the status column appear. The same flag is also
            ' passed to GetSearch.
            If strAdminStatus = "Y" Then
                GridSearch.Columns("colStatus").Visible = True
            Else
                GridSearch.Columns("colStatus").Visible = False
            End If

            For num = 0 To searchResult.Rows.Count - 1
                GridSearch.Rows.Add()
                GridSearch.Rows(num).Cells("colPostingPeriod").Value = searchResult.Rows(num).Item("Postper")
                GridSearch.Rows(num).Cells("colDCNo").Value = searchResult.Rows(num).Item("DCNo")
                GridSearch.Rows(num).Cells("colDCDate").Value = CDate(searchResult.Rows(num).Item("DCDate")).ToString("dd/MM/yyyy")
                ' Code and name are joined as "code - name" for display.
                GridSearch.Rows(num).Cells("colHandlingClass").Value = searchResult.Rows(num).Item("HandlingClassCode") + " - " + searchResult.Rows(num).Item("HandlingClassName")
                GridSearch.Rows(num).Cells("colCustomer").Value = searchResult.Rows(num).Item("CustomerCode") + " - " + searchResult.Rows(num).Item("CustomerName")
                GridSearch.Rows(num).Cells("colDlvDate").Value = CDate(searchResult.Rows(num).Item("DODate")).ToString("dd/MM/yyyy")
                GridSearch.Rows(num).Cells("colCustPONo").Value = searchResult.Rows(num).Item("CustPONo")
                GridSearch.Rows(num).Cells("colDONo").Value = searchResult.Rows(num).Item("DONo")
                ' A trimmed "Y" shows Active and any other value shows Inactive. The cell is
                ' filled even when the column is hidden.
                GridSearch.Rows(num).Cells("colStatus").Value = IIf(searchResult.Rows(num).Item("Status").ToString.Trim = "Y", "Active", "Inactive")
            Next
        Else
            ShowMessageBox("NOTFOUND", "", "")
            Exit Sub
        End If
    End Sub
    Private Sub GridSearch_DoubleClick(sender As Object, e As EventArgs) Handles GridSearch.DoubleClick
        stateList = "search"
        btnFlag(Me)
        ' An empty grid has no record to open.
        If GridSearch.Rows.Count = 0 Then Exit Sub
        ' stateEntry is overwritten before the guard below. As a result, the
        ' open-with-Save-enabled test is what blocks opening during an unsaved edit.
        stateEntry = stateSearch
        If stateEntry = stateNew Or stateEntry = stateEdit Or (frmEntry.btnSave.Enabled = True And Application.OpenForms().OfType(Of frmEntry).Any = True) Then
            frmEntry.Activate()
            frmEntry.btnSave.Focus()
            ShowMessageBox("CANCELEDIT", "", "")
        Else
            frmEntry.GridEntry.Rows.Clear()
            ' The record key is taken from the current row's DC number cell.
            DCNumber = GridSearch.CurrentRow.Cells("ColDCNo").Value
            If Application.OpenForms().OfType(Of frmEntry).Any = False Then
                frmEntry.Show()
            Else
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
                btnFlag(frmEntry)
                clearFields(frmEntry)
            End If
            ' The record is loaded only after the form is shown or reset, so clearFields cannot
            ' wipe it. Then btnState and fieldState apply the current stateEntry.
            frmEntry.GetEdit(DCNumber)
            btnState(frmEntry, stateEntry)

            fieldState(frmEntry, stateEntry)

            ' If the loaded record has detail rows, delete is disabled and its label greyed.
            If frmEntry.GridEntry.Rows.Count() > 0 Then
                frmEntry.btnDelete.Enabled = False
                frmEntry.lblDelete.ForeColor = Color.Gray
            End If
            ' Resetting to "search" lets FormClosing of this form proceed.
            stateEntry = "search"

        End If

    End Sub

    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any other state means an entry is in progress. The close is cancelled and frmEntry is
        ' brought forward. If the CANCELEDIT message cannot be found, the handler exits without
        ' cancelling, so the form closes.
        If Not stateEntry = "search" Then
            Dim cancelEditMessage = SysMsg.fGetSysMessage("", "", "CANCELEDIT")
            If IsNothing(cancelEditMessage) Then
                Exit Sub
            Else
                MessageBox.Show(cancelEditMessage, SysMsg.fGetmessageType("CANCELEDIT"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                If frmEntry.WindowState = FormWindowState.Minimized Then
                    frmEntry.WindowState = FormWindowState.Normal
                End If
                frmEntry.Activate()
            End If
        Else
            Try
                ' Only the user's open log row (ExitTimestamp still NULL) for this program is
                ' closed. Single quotes in the user ID are doubled to keep the SQL literal intact.
                ' Any error is shown and the close continues.
                Dim sql As String = "UPDATE SYS_LogUser_Detail SET ExitTimestamp = GETDATE() " &
                                    "WHERE UserID = '" & Replace(strUserLogin, "'", "''") & "' AND ProgramID = '" & Reflection.Assembly.GetExecutingAssembly().GetName().Name & "'" &
                                    " AND ExitTimestamp IS NULL"
                DAL.runExecuteQuery(sql)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus through the filters in this order: period, charge no, handling class,
    ''' customer, date from, date to, customer PO, DO no, then Search. Combo and date steps advance
    ''' only when validation passes.
    ''' </summary>
    Private Sub CbPostPeriod_KeyDown(sender As Object, e As KeyEventArgs) Handles CbPostPeriod.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                TxtDelvChargeNo.Select()
            End If
        End If
    End Sub

    Private Sub TxtDelvChargeNo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvChargeNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbHandClass.Select()
        End If
    End Sub

    Private Sub CbHandClass_KeyDown(sender As Object, e As KeyEventArgs) Handles CbHandClass.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbHandClass, CbHandClass.Text) Then
                CbCustomer.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCustomer, CbCustomer.Text) Then
                TxtDelvDateFrom.Select()
            End If
        End If
    End Sub

    Private Sub TxtDelvDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtDelvDateFrom, "Delivery Charge Date From") Then
                TxtDelvDateTo.Select()
            End If

        End If
    End Sub

    Private Sub TxtDelvDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtDelvDateTo, "Delivery Charge Date To") Then
                TxtCustPONo.Select()
            End If
        End If
    End Sub

    Private Sub TxtCustPONo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCustPONo.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtDelvOrdNo.Select()
        End If
    End Sub

    Private Sub TxtDelvOrdNo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvOrdNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSearch.Select()
        End If
    End Sub

    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        ' Quoting the slashes makes them literal, so the text reads dd/MM/yyyy whatever the
        ' culture's date separator.
        TxtDelvDateFrom.Text = DateTimePicker1.Value.ToString("dd'/'MM'/'yyyy")
        ' When the to-date holds only its separators "/  /", no comparison is made. Otherwise a
        ' to-date earlier than the new from-date is cleared. For example, a from-date of the 10th
        ' with a to-date of the 5th clears the to-date.
        If Not TxtDelvDateTo.Text.Trim = "/  /" Then
            Dim dateFrom As DateTime = DateTime.ParseExact(TxtDelvDateFrom.Text.Trim, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim dateTo As DateTime = DateTime.ParseExact(TxtDelvDateTo.Text.Trim, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

            If DateTime.Compare(dateTo, dateFrom) < 0 Then
                TxtDelvDateTo.Clear()
            End If
        End If
        ' Setting MinDate to the from-date's day stops the second picker from choosing an earlier
        ' date.
        DateTimePicker2.MinDate = New Date(DateTimePicker1.Value.Date.Year, DateTimePicker1.Value.Date.Month, DateTimePicker1.Value.Date.Day)
    End Sub

    ''' <summary>
    ''' Empty text is allowed and means no filter for that field. Non-empty text that fails
    ''' validation takes focus back to the combo.
    ''' </summary>
    Private Sub CbPostPeriod_Validated(sender As Object, e As EventArgs) Handles CbPostPeriod.Validated
        If Not CbPostPeriod.Text = "" Then
            If Not validateComboBox(CbPostPeriod, CbPostPeriod.Text) Then
                CbPostPeriod.Select()
            End If
        End If
    End Sub

    Private Sub CbHandClass_Validated(sender As Object, e As EventArgs) Handles CbHandClass.Validated
        If Not CbHandClass.Text = "" Then
            If Not validateComboBox(CbHandClass, CbHandClass.Text) Then
                CbHandClass.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
        If Not CbCustomer.Text = "" Then
            If Not validateComboBox(CbCustomer, CbCustomer.Text) Then
                CbCustomer.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The date boxes follow the same rule as the combos: an empty box passes, and a non-empty box
    ''' in a bad format gets focus back.
    ''' </summary>
    Private Sub TxtDelvDateFrom_Validated(sender As Object, e As EventArgs) Handles TxtDelvDateFrom.Validated
        If Not TxtDelvDateFrom.Text = "" Then
            If Not validateDateFormat(TxtDelvDateFrom, "Delivery Charge Date From") Then
                TxtDelvDateFrom.Select()
            End If
        End If
    End Sub

    Private Sub TxtDelvDateTo_Validated(sender As Object, e As EventArgs) Handles TxtDelvDateTo.Validated
        If Not TxtDelvDateTo.Text = "" Then
            If Not validateDateFormat(TxtDelvDateTo, "Delivery Charge Date To") Then
                TxtDelvDateTo.Select()
            End If
        End If
    End Sub

    Private Sub DateTimePicker2_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker2.CloseUp
        ' The second picker fills the to-date box in the same literal-slash format. It does no
        ' range check, because its MinDate already keeps it at or after the from-date.
        TxtDelvDateTo.Text = DateTimePicker2.Value.ToString("dd'/'MM'/'yyyy")
    End Sub
End Class
