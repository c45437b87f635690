Namespace Global.AC01

    ''' <summary>
    ''' Lists for the screens' combo boxes and the user's log row for this program.
    ''' </summary>
    Public Class MasterInterfaceLib
        ''' <summary>
        ''' Like the other classes here, this instance relies on the shared connection string held
        ''' by DataAccessLayer.
        ''' </summary>
        Private ReadOnly dal As New DataAccessLayer

        ''' <summary>
        ''' The program's open posting periods (PostPer, yyyyMM).
        ''' </summary>
        Public Function GetMstPeriod(ByVal programID As String) As DataTable
            ' Both columns carry PostPer under the DisplayText and DisplayValue names, so every
            ' combo box binds the same way. Only open periods (Status 'Y') for this program are
            ' listed.
            Return dal.GetDataTable("SELECT PostPer AS DisplayText, PostPer AS DisplayValue FROM MST_PostingPeriod WHERE ProgramID = @ProgramID AND Status = 'Y' ORDER BY PostPer",
                                    DataAccessLayer.Param("@ProgramID", programID))
        End Function

        ''' <summary>
        ''' Two-digit years: this year and the years of the charges on file (DCNo characters 3 and 4).
        ''' </summary>
        Public Function GetMstYear() As DataTable
            ' The current year is added first, so the list is never empty even before any charge
            ' exists; in 2024 it holds "24". The SortedSet removes duplicates and keeps the years
            ' in text order.
            Dim years As New SortedSet(Of String) From {Format(Now, "yy")}
            ' Characters 3 and 4 of a number built by saveheader are its year, so "DC240300001"
            ' gives "24".
            For Each row As DataRow In dal.GetDataTable("SELECT DISTINCT SUBSTRING(DCNo, 3, 2) AS DCYear FROM ACT_DC").Rows
                years.Add(row("DCYear").ToString)
            Next
            Dim table As New DataTable
            table.Columns.Add("DisplayText", GetType(String))
            table.Columns.Add("DisplayValue", GetType(String))
            For Each yy In years
                table.Rows.Add(yy, yy)
            Next
            Return table
        End Function

        ''' <summary>
        ''' Months 1 to 12, shown as "01" to "12".
        ''' </summary>
        Public Function GetMstMonth() As DataTable
            Dim table As New DataTable
            table.Columns.Add("DisplayText", GetType(String))
            ' DisplayValue is an Integer, so callers select a month by number, for example 3 for
            ' the entry shown as "03".
            table.Columns.Add("DisplayValue", GetType(Integer))
            For month As Integer = 1 To 12
                table.Rows.Add(month.ToString("00"), month)
            Next
            Return table
        End Function

        Public Function GetMstCustomer() As DataTable
            Return dal.GetDataTable("SELECT CustomerCode, CustomerName FROM MST_Customer WHERE Status = 'Y' ORDER BY CustomerCode")
        End Function

        Public Function GetMstHandlingClass() As DataTable
            Return dal.GetDataTable("SELECT HandlingClassCode, HandlingClassName FROM MST_HandlingClass WHERE Status = 'Y' ORDER BY HandlingClassCode")
        End Function

        Public Function GetMstCurrency() As DataTable
            Return dal.GetDataTable("SELECT CurrencyCode, CurrencyName FROM MST_Currency WHERE Status = 'Y' ORDER BY CurrencyCode")
        End Function

        ''' <summary>
        ''' The result is True when any row exists for this user and program. insertLogUserDetail or
        ''' updateLogUserDetail is then chosen to keep one row per pair.
        ''' </summary>
        Public Function checkExistSysLogUSerDetail(ByVal userID As String, ByVal programID As String) As Boolean
            Return dal.GetDataTable("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = @UserID AND ProgramID = @ProgramID",
                                    DataAccessLayer.Param("@UserID", userID), DataAccessLayer.Param("@ProgramID", programID)).Rows.Count > 0
        End Function

        Public Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
            ' ExitTimestamp starts as NULL, which marks the program as entered and not yet exited.
            dal.runExecuteQuery("INSERT INTO SYS_LogUser_Detail (UserID, ProgramID, EntryTimestamp, ExitTimestamp) VALUES (@UserID, @ProgramID, GETDATE(), NULL)",
                                DataAccessLayer.Param("@UserID", userID), DataAccessLayer.Param("@ProgramID", programID))
        End Sub

        ''' <summary>
        ''' A later start: the entry time is now and the exit time is cleared.
        ''' </summary>
        Public Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
            ' Every row for this user and program is reset to a fresh entry time with no exit
            ' time.
            dal.runExecuteQuery("UPDATE SYS_LogUser_Detail SET EntryTimestamp = GETDATE(), ExitTimestamp = NULL WHERE UserID = @UserID AND ProgramID = @ProgramID",
                                DataAccessLayer.Param("@UserID", userID), DataAccessLayer.Param("@ProgramID", programID))
        End Sub
    End Class

End Namespace
