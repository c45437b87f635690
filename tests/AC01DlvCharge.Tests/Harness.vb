<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as its users start it: a fresh SQL Server stand-in (stubs/SqlServer) for each
''' run, then Main with the eleven arguments on one UI thread. Every message box is closed at once
''' with Yes and recorded in Messages as "TYPE: text", so no test waits on a dialog.
''' </summary>
Friend NotInheritable Class Harness
    Private Shared ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private Shared server As Diagnostics.Process
    Public Shared Port As Integer
    Public Shared ReadOnly Messages As New List(Of String)

    Shared Sub New()
        Dim ui As New Threading.Thread(Sub()
                                           Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                           For Each item In work.GetConsumingEnumerable()
                                               item()
                                           Next
                                       End Sub) With {.IsBackground = True}
        ui.Start()
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() StopDatabase()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() StopDatabase()
    End Sub

    Private Shared Sub StopDatabase()
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
    End Sub

    Public Shared ReadOnly Property Forms As Global.AC01DlvCharge.My.MyProject.MyForms
        Get
            Return Global.AC01DlvCharge.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Args(ByVal admin As String, ByVal flags As String) As String()
        Return {"127.0.0.1," & Port, "AC01", "sa", "secret", "ADMIN", admin}.Concat(flags.Select(Function(c) c.ToString)).ToArray
    End Function

    ''' <summary>
    ''' Starts a stand-in on a free port with the schema and sample data, and points the DAL at it.
    ''' </summary>
    Public Shared Sub StartDatabase()
        StopDatabase()
        Dim root = IO.Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(root, "stubs"))
            root = IO.Path.GetDirectoryName(root)
        End While
        Dim exe = IO.Directory.GetFiles(IO.Path.Combine(root, "stubs", "SqlServer", "bin"), "SqlServer.exe", IO.SearchOption.AllDirectories).First
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" ""{3}""", exe, Port, IO.Path.Combine(root, "src", "sql", "AC01DlvCharge.sql"), IO.Path.Combine(root, "stubs", "SqlServer", "sample-data.sql"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.StartsWith("SQL Server stand-in listening", server.StandardOutput.ReadLine())
        Call New AC01.DataAccessLayer().SetConnectionString("Server=127.0.0.1," & Port & ";Database=AC01;User ID=sa;Password=secret")
    End Sub

    Public Shared Function Query(ByVal sql As String) As DataTable
        Return New AC01.DataAccessLayer().GetDataTable(sql)
    End Function

    Public Shared Sub Execute(ByVal sql As String)
        Call New AC01.DataAccessLayer().runExecuteQuery(sql)
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread, answering message boxes, and rethrows what it threw.
    ''' </summary>
    Public Shared Sub OnUi(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim finished As New Threading.ManualResetEventSlim
        Messages.Clear()
        work.Add(Sub()
                     Dim answering As New Timer With {.Interval = 50}
                     AddHandler answering.Tick, Sub() AnswerMessageBoxes()
                     answering.Start()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         answering.Dispose()
                         finished.Set()
                     End Try
                 End Sub)
        If Not finished.Wait(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("The UI thread did not finish.")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    Private Shared Sub AnswerMessageBoxes()
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible).ToList
            Messages.Add(box.Text & ": " & box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
            box.DialogResult = DialogResult.Yes
        Next
    End Sub

    ''' <summary>
    ''' Starts a fresh database, runs Main with the arguments and, once the search screen shows, the
    ''' steps; then closes the entry and search screens as a user would and lets Main return.
    ''' </summary>
    Public Shared Sub RunProgram(ByVal steps As Action, Optional ByVal admin As String = "Y", Optional ByVal flags As String = "YYYYN", Optional ByVal freshDatabase As Boolean = True)
        If freshDatabase Then StartDatabase()
        OnUi(Sub()
                 Dim failure As Exception = Nothing
                 Dim started = False
                 Dim stepper As New Timer With {.Interval = 100}
                 AddHandler stepper.Tick, Sub()
                                              If started OrElse Not Forms.frmSearch.Visible Then Exit Sub
                                              started = True
                                              stepper.Stop()
                                              Try
                                                  steps()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                              CloseProgram()
                                          End Sub
                 stepper.Start()
                 Try
                     AppGlobals.Main(Args(admin, flags))
                 Finally
                     stepper.Dispose()
                     Forms.frmEntry = Nothing
                     Forms.frmSearch = Nothing
                 End Try
                 If failure IsNot Nothing Then Throw failure
             End Sub)
    End Sub

    ''' <summary>
    ''' Closes the entry screen past its Save check, then the search screen, which ends Main.
    ''' </summary>
    Public Shared Sub CloseProgram()
        For Each entry In Application.OpenForms.OfType(Of frmEntry).ToList
            entry.btnSave.Enabled = False
            entry.Close()
        Next
        stateEntry = stateSearch
        Forms.frmSearch.Close()
    End Sub

    ''' <summary>
    ''' Raises a control's event through its protected On... method, as a click or key would.
    ''' </summary>
    Public Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        control.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' Lets the message loop run until the condition holds or a second has passed.
    ''' </summary>
    Public Shared Sub Pump(ByVal condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(1)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Double-clicks the search list's row of the charge, which opens it on the entry screen.
    ''' </summary>
    Public Shared Function Open(ByVal dcNo As String) As frmEntry
        Dim search = Forms.frmSearch
        search.btnSearch.PerformClick()
        search.GridSearch.CurrentCell = search.GridSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colDCNo").Value = dcNo).Cells("colDCNo")
        Raise(search.GridSearch, "OnDoubleClick", EventArgs.Empty)
        Return Forms.frmEntry
    End Function

    Public Shared Sub PressEnter(ByVal control As Control)
        Raise(control, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Clicks the tick box of a grid row, as the entry screen's grid receives it.
    ''' </summary>
    Public Shared Sub Tick(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(0, row))
    End Sub
End Class
