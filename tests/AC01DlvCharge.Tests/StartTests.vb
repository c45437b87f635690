''' <summary>
''' Checks program start-up. Called with no arguments, Main records only a warning. Run with
''' arguments, the search form is shown modally with the user label, a running clock, filled lists
''' and buttons enabled according to the flags string. A log row is written while the program runs
''' and closed when it ends, and closing is refused while an entry is open.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Start_without_arguments_warns_and_ends()
        ' Main is called directly with an empty array rather than through RunProgram, so there is
        ' no search form to check and only the recorded message is asserted.
        Harness.OnUi(Sub() AppGlobals.Main(New String() {}))
        Assert.Equal({"Warning: Argument not found !."}, Harness.Messages)
    End Sub

    <Fact>
    Public Sub Start_opens_the_search_screen_with_user_clock_and_lists()
        Harness.RunProgram(Sub()
                               Dim search = Harness.Forms.frmSearch
                               Assert.True(search.Modal)
                               Assert.Equal("ADMIN-Administrator", search.lblUsername.Text)
                               ' Pumps until the clock label no longer shows its format
                               ' placeholder, then checks that it holds a timestamp in that
                               ' pattern.
                               Harness.Pump(Function() search.lblCurrentTime.Text <> "dd/MM/yyyy hh:mm:ss")
                               Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d$", search.lblCurrentTime.Text)
                               ' Post periods are compared by their DisplayValue column, in list
                               ' order.
                               Assert.Equal({"202612", "202701"}, search.CbPostPeriod.Items.Cast(Of DataRowView).Select(Function(r) r("DisplayValue").ToString))
                               Assert.Equal(2, search.CbHandClass.Items.Count)
                               Assert.Equal(2, search.CbCustomer.Items.Count)
                               Assert.True(search.btnSearch.Enabled)
                               Assert.True(search.btnNew.Enabled)
                           End Sub)
        Assert.Empty(Harness.Messages)
    End Sub

    <Fact>
    Public Sub Search_and_New_follow_the_read_add_and_superuser_flags()
        ' With NYNNN, Search is expected disabled and New enabled; with NNNNY both are enabled, so
        ' the fifth flag alone is expected to allow searching.
        Harness.RunProgram(Sub()
                               Assert.False(Harness.Forms.frmSearch.btnSearch.Enabled)
                               Assert.True(Harness.Forms.frmSearch.btnNew.Enabled)
                           End Sub, flags:="NYNNN")
        Harness.RunProgram(Sub()
                               Assert.True(Harness.Forms.frmSearch.btnSearch.Enabled)
                               Assert.True(Harness.Forms.frmSearch.btnNew.Enabled)
                           End Sub, flags:="NNNNY")
    End Sub

    <Fact>
    Public Sub Log_row_is_inserted_refreshed_and_closed_with_the_exit_time()
        Dim logRows As Func(Of DataRowCollection) = Function() Harness.Query("SELECT ExitTimestamp FROM SYS_LogUser_Detail WHERE UserID = 'ADMIN' AND ProgramID = 'AC01DlvCharge'").Rows
        ' ExitTimestamp is null while the program runs and holds a Date once the run ends.
        Harness.RunProgram(Sub() Assert.True(IsDBNull(logRows()(0)(0))))
        Assert.IsType(Of Date)(logRows()(0)(0))
        ' The database is kept and there is still one row with a null exit time, so the existing
        ' row is expected to be refreshed rather than a second row inserted.
        Harness.RunProgram(Sub()
                               Assert.Equal(1, logRows().Count)
                               Assert.True(IsDBNull(logRows()(0)(0)))
                           End Sub, freshDatabase:=False)
    End Sub

    <Fact>
    Public Sub Closing_is_refused_while_a_charge_is_being_entered()
        Harness.RunProgram(Sub()
                               ' New opens the entry form; both Close calls below are expected to
                               ' be refused, each recording W011, hence the count of 2.
                               Harness.Forms.frmSearch.btnNew.PerformClick()
                               Harness.Forms.frmSearch.Close()
                               Harness.Forms.frmEntry.Close()
                               Assert.True(Harness.Forms.frmSearch.Visible)
                               Assert.True(Harness.Forms.frmEntry.Visible)
                           End Sub)
        Assert.Equal(2, Harness.Messages.Where(Function(m) m = "WARNING: W011 - Please save or cancel the entry first.").Count)
    End Sub
End Class
