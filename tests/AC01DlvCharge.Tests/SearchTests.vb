''' <summary>
''' Drives the search screen and the entry screen inside Harness.RunProgram by setting criteria and
''' clicking buttons. It then checks which charge numbers the grid lists, which columns and buttons
''' are visible or enabled, and which messages were recorded. One search form is reused for several
''' searches in each run, so each criterion has to be set before PerformClick. A criterion that is
''' not cleared stays in force for the later searches.
''' </summary>
Public Class SearchTests
    Private Shared Function Listed() As String()
        ' Reads the colDCNo cell of every grid row in grid order, so the assertions compare
        ' ordered arrays, and an empty grid gives an empty array.
        Return Harness.Forms.frmSearch.GridSearch.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colDCNo").Value.ToString).ToArray
    End Function

    <Fact>
    Public Sub Search_lists_the_charges_that_match_each_criterion()
        Harness.RunProgram(Sub()
                               Dim search = Harness.Forms.frmSearch
                               search.btnSearch.PerformClick()
                               Assert.Equal({"DC261200001", "DC261200002"}, Listed())
                               Assert.True(search.GridSearch.Columns("colStatus").Visible)
                               ' A from-date of 05/12/2026 is expected to leave only DC261200002
                               ' in the list.
                               search.TxtDelvDateFrom.Text = "05/12/2026"
                               search.btnSearch.PerformClick()
                               Assert.Equal({"DC261200002"}, Listed())
                               ' Date and PO number are each cleared before the next search, but
                               ' hand class B is not, so the customer search below combines hand
                               ' class B with customer C001.
                               search.TxtDelvDateFrom.Text = ""
                               search.TxtCustPONo.Text = "PO2002"
                               search.btnSearch.PerformClick()
                               Assert.Equal({"DC261200001"}, Listed())
                               search.TxtCustPONo.Text = ""
                               search.CbHandClass.SelectedValue = "B"
                               search.btnSearch.PerformClick()
                               Assert.Equal({"DC261200001"}, Listed())
                               search.CbCustomer.SelectedValue = "C001"
                               ' No list assertion follows this search; its expected outcome is
                               ' the single I001 notice checked after the run.
                               search.btnSearch.PerformClick()
                           End Sub)
        ' Equal rather than Contains, so across all five searches exactly one message, the no-data
        ' notice, may be recorded.
        Assert.Equal({"INFORMATION: I001 - No data found."}, Harness.Messages)
    End Sub

    <Fact>
    Public Sub Voided_charges_and_the_status_column_are_for_admins_only()
        Harness.RunProgram(Sub()
                               ' Marks the second charge with status N before searching, so this
                               ' non-admin run shows the charge is hidden from the list even
                               ' though it is still in the table.
                               Harness.Execute("UPDATE ACT_DC SET Status = 'N' WHERE DCNo = 'DC261200002'")
                               Harness.Forms.frmSearch.btnSearch.PerformClick()
                               Assert.Equal({"DC261200001"}, Listed())
                               Assert.False(Harness.Forms.frmSearch.GridSearch.Columns("colStatus").Visible)
                           End Sub, admin:="N")
    End Sub

    <Fact>
    Public Sub Opening_a_charge_shows_its_header_lines_and_users()
        Harness.RunProgram(Sub()
                               Dim entry = Harness.Open("DC261200002")
                               Assert.True(entry.Visible)
                               ' DC261200002 is expected to be split across the fields: 26 as the
                               ' year, 12 as the month and 00002 in the number box.
                               Assert.Equal("00002", entry.TxtDelvChargNo.Text)
                               Assert.Equal("26", entry.CbDelvChargYearNo.SelectedValue)
                               Assert.Equal(12, entry.CbDelvChargMonthNo.SelectedValue)
                               Assert.Equal("202612", entry.CbPostPeriod.SelectedValue)
                               Assert.Equal("05/12/2026", entry.TxtDelvCharDate.Text)
                               Assert.Equal("ADMIN", entry.txtCreatedUserId.Text)
                               Assert.Equal("05/12/2026 09:00:00", entry.txtCreatedTime.Text)
                               Assert.Equal(1, entry.GridEntry.Rows.Count)
                               Assert.True(entry.GridEntry.Rows(0).Cells("colCheck").Value)
                               Assert.Equal("PN500", entry.GridEntry.Rows(0).Cells("colPartNo").Value)
                               Assert.True(entry.btnEdit.Enabled)
                               ' No warning is expected, and btnEdit is enabled, in contrast to
                               ' the invoiced and voided cases in the next test.
                               Assert.Empty(Harness.Messages)
                           End Sub)
    End Sub

    <Fact>
    Public Sub Invoiced_or_voided_charges_open_delete_only()
        Harness.RunProgram(Sub()
                               Dim entry = Harness.Open("DC261200001")
                               ' DC261200001 is expected to open with edit and save both disabled,
                               ' and the W007 invoice warning asserted after the run goes with it.
                               Assert.False(entry.btnEdit.Enabled)
                               Assert.False(entry.btnSave.Enabled)
                               ' Voiding the second charge is expected to block editing as well,
                               ' separately from the invoiced case.
                               Harness.Execute("UPDATE ACT_DC SET Status = 'N' WHERE DCNo = 'DC261200002'")
                               entry = Harness.Open("DC261200002")
                               Assert.False(entry.btnEdit.Enabled)
                           End Sub)
        ' Contains rather than Equal, because opening the voided charge may record further
        ' messages.
        Assert.Contains("WARNING: W007 - Delivery Charge already have Sales Invoice.", Harness.Messages)
    End Sub
End Class
