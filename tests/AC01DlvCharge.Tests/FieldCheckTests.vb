''' <summary>
''' Checks Enter-key field validation on both screens, pressing Enter through Harness.PressEnter and
''' comparing the exact list of message texts recorded during the run. A combo moves focus on only
''' past a listed value; the entry screen checks its date for validity and open posting period, the
''' post period for being filled, and the unit price for being a number.
''' </summary>
Public Class FieldCheckTests
    <Fact>
    Public Sub Enter_moves_on_only_past_a_listed_value()
        Harness.RunProgram(Sub()
                               Dim search = Harness.Forms.frmSearch
                               ' An unlisted value warns W001 with an empty name and keeps focus
                               ' off the From date.
                               search.CbCustomer.Text = "ZZZ"
                               Harness.PressEnter(search.CbCustomer)
                               Assert.Equal({"WARNING: W001 - This value  does not exist."}, Harness.Messages)
                               Assert.NotSame(search.TxtDelvDateFrom, search.ActiveControl)
                               ' Partial text is matched to customer C002, and Enter moves on to
                               ' the From date.
                               search.CbCustomer.Text = "PT Sinar"
                               Harness.PressEnter(search.CbCustomer)
                               Assert.Equal("C002", search.CbCustomer.SelectedValue)
                               Assert.Same(search.TxtDelvDateFrom, search.ActiveControl)
                           End Sub)
    End Sub

    <Fact>
    Public Sub Entry_fields_are_checked_for_dates_mandatory_values_and_numbers()
        Harness.RunProgram(Sub()
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Dim entry = Harness.Forms.frmEntry
                               entry.TxtDelvCharDate.Text = "32/12/2026"
                               Harness.PressEnter(entry.TxtDelvCharDate)
                               Assert.Equal("/  /", entry.TxtDelvCharDate.Text.Trim)
                               ' 31 November fails like day 32, and each bad date clears the box
                               ' to its empty mask.
                               entry.TxtDelvCharDate.Text = "31/11/2026"
                               Harness.PressEnter(entry.TxtDelvCharDate)
                               Assert.Equal("/  /", entry.TxtDelvCharDate.Text.Trim)
                               ' A valid November date passes the format check but falls outside
                               ' the open posting periods, giving W004.
                               entry.TxtDelvCharDate.Text = "15/11/2026"
                               Harness.PressEnter(entry.TxtDelvCharDate)
                               Harness.PressEnter(entry.CbPostPeriod)
                               entry.TxtUnitPrice.Text = "12a"
                               Harness.PressEnter(entry.TxtUnitPrice)
                               Assert.Equal({"WARNING: W003 - Delivery Charge Date is not a valid date (dd/MM/yyyy).", "WARNING: W003 - Delivery Charge Date is not a valid date (dd/MM/yyyy).", "WARNING: W004 - The date is outside the open posting periods.",
                                             "WARNING: W002 - Post Period must be filled in.", "WARNING: W005 - Please enter a number."}, Harness.Messages)
                           End Sub)
    End Sub
End Class
