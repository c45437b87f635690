''' <summary>
''' Calls the program's database-backed helpers directly on the UI thread against a fresh database,
''' without running Main, so each query is checked on its own. Posting period, DO-already-charged
''' and customer lookups are checked against sample data, message boxes by their recorded text, and
''' fFreeze must return False, not throw, once SYS_Setting is dropped.
''' </summary>
Public Class GivenSqlTests
    <Fact>
    Public Sub The_programs_own_SQL_gets_the_right_rows_through_the_DAL()
        Harness.StartDatabase()
        Harness.OnUi(Sub()
                         Assert.True(fFreeze())
                         Assert.True(fSecureDate("AC01DlvCharge", "2026/12/01"))
                         Assert.False(fSecureDate("AC01DlvCharge", "2026/11/30"))
                         Using entry As New frmEntry
                             Assert.True(entry.CheckDOAlreadyDC("DO0005"))
                             Assert.False(entry.CheckDOAlreadyDC("DO0001"))
                         End Using
                         Using combo As New ComboBox With {.Text = "C002"}
                             Assert.True(validateComboBox(combo, "Customer", "Customer"))
                             Assert.Equal("C002 - PT Sinar Baja", combo.Text)
                         End Using
                         ShowMessageBox("NOTEXIST", "Customer")
                         ShowMessageBox("COMMONMSG", "You cannot edit", "already sales invoice process")
                         Harness.Execute("DROP TABLE SYS_Setting")
                         Assert.False(fFreeze())
                     End Sub)
        Assert.Equal({"WARNING: W001 - Customer does not exist.", "WARNING: W006 - You cannot edit already sales invoice process"}, Harness.Messages)
    End Sub
End Class
