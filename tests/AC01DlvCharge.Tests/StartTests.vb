Public Class StartTests
    <Fact>
    Public Sub Start_without_arguments_warns_and_ends()
        Harness.OnUi(Sub() AppGlobals.Main(New String() {}))
        Assert.Equal({"Warning: Argument not found !."}, Harness.Messages)
    End Sub

    <Fact>
    Public Sub Start_opens_the_search_screen_with_user_clock_and_lists()
        Harness.RunProgram(Sub()
                               Dim search = Harness.Forms.frmSearch
                               Assert.True(search.Modal)
                               Assert.Equal("ADMIN-Administrator", search.lblUsername.Text)
                               Assert.Equal({"202612", "202701"}, search.CbPostPeriod.Items.Cast(Of DataRowView).Select(Function(r) r("DisplayValue").ToString))
                               Assert.Equal(2, search.CbHandClass.Items.Count)
                               Assert.Equal(2, search.CbCustomer.Items.Count)
                               Assert.True(search.btnSearch.Enabled)
                               Assert.True(search.btnNew.Enabled)
                           End Sub)
        Assert.Empty(Harness.Messages)
    End Sub
End Class
