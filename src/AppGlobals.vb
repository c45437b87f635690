''' <summary>
''' Holds the application's shared state and helper routines. Main reads connection and permission
''' values from the command line, builds a SQL Server connection string and opens the search form as
''' a dialog. Most members are public module-level fields that forms read and overwrite freely, so
''' values such as strSelect, CachedTable, strVal and flgVal hold only the result of the most recent
''' call that touched them. The form helpers find controls by name in a form's top-level panels and
''' group boxes. They clear inputs, enable buttons from the permission flags, and lock or unlock
''' entry fields for a given state string. The validation helpers check combo boxes, dates and
''' numbers, query lookup tables through DAL, and report problems through ShowMessageBox, which
''' reads its text from SYS_Message.
''' </summary>
Module AppGlobals
    Public strCollections As New List(Of String)
    ''' <summary>
    ''' These shared instances are created when the module is first used. SysMsg supplies the
    ''' message text and message type for the lookup-code and mandatory-field checks below.
    ''' </summary>
    Public msg As New AC01.MessageInterface
    Public ChargeApp As New AC01.AC01DlvCharge
    Public MasterLib As New AC01.MasterInterfaceLib
    Public SysMsg As New AC01.SysMessages
    Public mError As String = "Error"

    ''' <summary>
    ''' Display texts for a status combo. getStatus and getCmbStatus map these to and from the
    ''' stored values "Y" and "N".
    ''' </summary>
    Public MStatusActive As String = "Active"
    Public MStatusInActive As String = "Inactive"


    ''' <summary>
    ''' Main shows mWarning and mArgumentNotFound as the caption and text of its warning when it
    ''' receives no arguments.
    ''' </summary>
    Public mWarning As String = "Warning"
    Public mArgumentNotFound As String = "Argument not found !."


    ' For Opening Form
    Public stateNew As String = "new"
    Public stateSearch As String = "search"
    Public stateEdit As String = "edit"

    ''' <summary>
    ''' Main fills this once from the command-line values, before the first form opens.
    ''' </summary>
    Public ConnectionString As String
    ''' <summary>
    ''' fSecureDate, validateComboBox, fFreeze and ShowMessageBox each overwrite strSelect, so it
    ''' holds only the last query built.
    ''' </summary>
    Public strInsert, strUpdate, strDelete, strSelect As String
    ''' <summary>
    ''' fSecureDate, fFreeze and ShowMessageBox all reassign CachedTable, so a form that keeps
    ''' results here loses them after any of those calls.
    ''' </summary>
    Public CachedTable, SecondTable As New DataTable
    Public DAL As New AC01.DataAccessLayer

    Public DataSetCache As New DataSet
    Public SqlAdapter As New SqlClient.SqlDataAdapter()
    Public Connection As New SqlClient.SqlConnection
    Public cmd As New SqlClient.SqlCommand
    Public DataReader As SqlClient.SqlDataReader
    Public transacResult As Boolean
    Public ArrivalNumber As String
    Public PIBNumber As String
    Public flagValidate As Boolean
    Public timeStamp As String

    'Transfer
    Public ReceiveNumber As String
    Public LRNumber As String
    Public DCNumber As String

    ' For Importing Excel
    Public Excel07ConString As String = "Provider= Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"
    Public spath As String
    Public fileName As String
    Public excelPath As String
    Public strExtension As String
    Public xlsOleCmd As OleDb.OleDbCommand
    Public xlsOleAdt As OleDb.OleDbDataAdapter
    Public xlsDs As DataSet
    Public xlsDt As DataTable
    Public workSheetName As String

    'Connection String
    Public strServerName As String
    Public strDatabaseName As String
    Public strUserDb As String
    Public strPassDb As String
    Public strUserLogin As String
    Public strAdminStatus As String
    ''' <summary>
    ''' chkString and getValCheckBox write this shared value just before returning it. getStatus and
    ''' getCmbStatus use their own local variable of the same name instead.
    ''' </summary>
    Public strVal As String
    Public strCCNo As String
    Public strtArrNum As String
    Public cmbKeyPress As String
    Public stateCon As Boolean

    'Get Program Permission Flag
    Public flagRead As String
    Public flagAdd As String
    Public flagEdit As String
    Public flagDelete As String
    Public flagSuperUser As String
    ''' <summary>
    ''' Also keeps a copy of the last connection string built by fTextConnectionString.
    ''' </summary>
    Public conStr As String

    Public status As String
    ''' <summary>
    ''' When this is "search", validateDateFormat skips its exact date parse and its secure-date
    ''' check.
    ''' </summary>
    Public stateEntry As String
    ''' <summary>
    ''' btnFlag enables Delete, and Edit for a super user, only while this is "search".
    ''' </summary>
    Public stateList As String
    Public excelConstring As String
    Public tempName As String
    ''' <summary>
    ''' Left as Nothing until something sets it. FormattingNoDecimalValue treats Nothing and empty
    ''' text alike, because VB evaluates Nothing = "" as True, and stores IDR here on first use.
    ''' </summary>
    Public DefaultCurrency As String
    Public stateDgvEntry As Boolean
    ''' <summary>
    ''' Holds the last result of validateMandatory or validateDecimal.
    ''' </summary>
    Public flgVal As Boolean
    Public btnAddClick As Boolean
    ''' <summary>
    ''' Holds the last result of chkCheckBox.
    ''' </summary>
    Public CheckBoxValue As Boolean
    Public rbStatus As Boolean
    Public AlreadyInvoiced As Boolean
    Public validateForm As Boolean
    Public SelectedCCNo As Boolean
    ''' <summary>
    ''' Expects at least eleven positional arguments, in this order: server, database, database
    ''' user, database password, login user, admin status, then the read, add, edit, delete and
    ''' super-user flags. With no arguments it warns and ends. The search form is shown modally, so
    ''' Main returns, and the program ends, when frmSearch closes.
    ''' </summary>
    Sub Main(ByVal ParamArray args() As String)
        Dim getVar As New AC01.DataAccessLayer
        Application.EnableVisualStyles()
        Dim strServer() As String
        If args.Length = 0 Then

            MessageBox.Show(mArgumentNotFound, mWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        Else

            strServerName = args(0)
            strDatabaseName = args(1)
            strUserDb = args(2)
            strPassDb = args(3)
            strUserLogin = args(4)
            strAdminStatus = args(5)

            flagRead = args(6)
            flagAdd = args(7)
            flagEdit = args(8)
            flagDelete = args(9)
            flagSuperUser = args(10)
            ' Must run after every server and credential argument is stored, because
            ' fTextConnectionString reads those module fields.
            ConnectionString = fTextConnectionString()

            ' getVar is a local DataAccessLayer instance, separate from the shared DAL field.
            getVar.SetConnectionString(ConnectionString)
            ' A server given as host,port, such as "SRV01,1433", yields "SRV01" for SetServerName,
            ' while the full text stays in the connection string.
            strServer = Split(strServerName, ",")

            getVar.SetServerName(strServer(0))
            frmSearch.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Joins the four server fields into a SQL Server connection string with the keys Server,
    ''' initial Catalog, User ID and Password, inserting each value as given. It also caches the
    ''' result in conStr.
    ''' </summary>
    Private Function fTextConnectionString() As String
        conStr = " Server= " & strServerName & "; initial Catalog = " & strDatabaseName _
            & ";  User ID= " & strUserDb & ";  Password= " & strPassDb & " "
        Return conStr
    End Function

    ''' <summary>
    ''' Clears entry controls only inside top-level panels or group boxes named pnlEntry, gpApply,
    ''' gpFind, pnlCreated or pnlModified, and reaches one level further into group boxes nested
    ''' there. Controls deeper than that, or in containers with other names, keep their values. The
    ''' children are typed as Object, so calls such as clear() and Rows.Clear() are late-bound.
    ''' </summary>
    Public Sub clearFields(ByRef frm As Form)

        Dim ctl As Control

        For Each ctl In frm.Controls

            If TypeOf ctl Is Panel Or TypeOf ctl Is GroupBox Then
                If ctl.Name = "pnlEntry" Or ctl.Name = "gpApply" Or ctl.Name = "gpFind" Or ctl.Name = "pnlCreated" Or ctl.Name = "pnlModified" Then
                    For Each obj In ctl.Controls
                        If TypeOf obj Is GroupBox Then
                            For Each combo In obj.Controls
                                If TypeOf combo Is ComboBox Then
                                    combo.SelectedValue = ""
                                ElseIf TypeOf combo Is TextBox Then
                                    combo.Text = ""
                                ElseIf TypeOf combo Is MaskedTextBox Then
                                    combo.Text = ""
                                End If
                            Next
                        End If
                        ' This check runs for every child, including a group box just handled
                        ' above; a group box matches none of these branches.
                        If TypeOf obj Is TextBox Or TypeOf obj Is MaskedTextBox Then
                            obj.clear()
                        ElseIf TypeOf obj Is ComboBox Then
                            obj.SelectedValue = ""
                        ElseIf TypeOf obj Is DataGridView Then
                            obj.Rows.Clear()
                        End If
                    Next
                End If
            End If


        Next
    End Sub

    ''' <summary>
    ''' Enables or greys out the buttons and labels in the form's top-level pnlBtn panel from the
    ''' permission flags, matching each label to its button by name. Search needs read or super
    ''' user. New needs add or super user. Edit needs edit, or super user while stateList is
    ''' "search". Cancel needs add, edit or super user. Every other button or label in the panel is
    ''' enabled.
    ''' </summary>
    Public Sub btnFlag(ByRef frm As Form)

        Dim ctl As Control
        For Each ctl In frm.Controls

            If TypeOf ctl Is Panel Then
                If ctl.Name = "pnlBtn" Then
                    For Each obj In ctl.Controls
                        If TypeOf obj Is Button Or TypeOf obj Is Label Then
                            ' Names are compared case-sensitively, so both spellings btnSearch and
                            ' BtnSearch are listed.
                            If obj.Name = "btnSearch" Or obj.Name = "BtnSearch" Or obj.Name = "lblSearch" Then
                                If flagRead = "Y" Or flagSuperUser = "Y" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                Else
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf obj.Name = "btnNew" Or obj.Name = "lblNew" Then
                                If flagAdd = "Y" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                Else
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf obj.Name = "btnEdit" Or obj.Name = "lblEdit" Then
                                If flagEdit = "Y" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                Else
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf obj.Name = "btnCancel" Or obj.Name = "lblCancel" Then
                                If flagAdd = "Y" Or flagEdit = "Y" Or flagSuperUser = "Y" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                Else
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf obj.Name = "btnDelete" Or obj.Name = "lblDelete" Then
                                ' Unlike Edit, the delete right alone is not enough: the form must
                                ' also be in the "search" list state, whether the user has the
                                ' delete flag or the super-user flag.
                                If flagDelete = "Y" And stateList = "search" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                Else
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            Else
                                obj.Enabled = True
                                obj.ForeColor = Color.Black
                            End If
                        End If
                    Next

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Switches the pnlBtn buttons and labels for the states "new", "edit", "save", "cancel",
    ''' "delete" and "search", changing only the names listed in each branch. Every other control
    ''' keeps whatever btnFlag or an earlier call set, and an unknown state changes nothing.
    ''' </summary>
    Public Sub btnState(ByRef frm As Form, ByRef state As String)

        Dim ctl As Control
        For Each ctl In frm.Controls
            If TypeOf ctl Is Panel Then
                If ctl.Name = "pnlBtn" Then
                    For Each obj In ctl.Controls
                        If TypeOf obj Is Button Or TypeOf obj Is Label Then
                            ' "new" and "edit" disable every action that would leave the current
                            ' record (New, Edit, Delete, Preview, Print Label) and enable Save and
                            ' Cancel, so the user must save or cancel first.
                            If state = "new" Then
                                If obj.Name = "btnEdit" Or obj.Name = "btnDelete" Or obj.Name = "btnNew" Or obj.Name = "lblEdit" Or obj.Name = "lblDelete" Or obj.Name = "lblNew" Or obj.Name = "btnPreview" Or obj.Name = "lblPreview" Or obj.Name = "btnPrintLabel" Or obj.Name = "lblPrintLabel" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                ElseIf obj.Name = "btnSave" Or obj.Name = "btnCancel" Or obj.Name = "lblSave" Or obj.Name = "lblCancel" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                End If
                            ElseIf state = "cancel" Then
                                If obj.Name = "btnCancel" Or obj.Name = "btnSave" Or obj.Name = "lblCancel" Or obj.Name = "lblSave" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                ElseIf (obj.Name = "btnDelete" Or obj.Name = "lblDelete") And (flagDelete = "Y" Or flagSuperUser = "Y") Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                End If
                            ElseIf state = "save" Then
                                If obj.Name = "btnCancel" Or obj.Name = "btnSave" Or obj.Name = "lblCancel" Or obj.Name = "lblSave" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf state = "edit" Then
                                If obj.Name = "btnNew" Or obj.Name = "btnEdit" Or obj.Name = "btnDelete" Or obj.Name = "lblEdit" Or obj.Name = "lblDelete" Or obj.Name = "lblNew" Or obj.Name = "btnPreview" Or obj.Name = "lblPreview" Or obj.Name = "btnPrintLabel" Or obj.Name = "lblPrintLabel" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                ElseIf obj.Name = "btnCancel" Or obj.Name = "btnSave" Or obj.Name = "lblCancel" Or obj.Name = "lblSave" Then
                                    obj.Enabled = True
                                    obj.ForeColor = Color.Black
                                End If
                            ElseIf state = "delete" Then
                                ' A delete also disables Edit and Delete, but leaves New, Preview
                                ' and Print Label as they were.
                                If obj.Name = "btnCancel" Or obj.Name = "btnSave" Or obj.Name = "btnDelete" Or obj.Name = "btnEdit" Or obj.Name = "lblCancel" Or obj.Name = "lblSave" Or obj.Name = "lblDelete" Or obj.Name = "lblEdit" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            ElseIf state = "search" Then
                                If obj.Name = "btnCancel" Or obj.Name = "btnSave" Or obj.Name = "lblCancel" Or obj.Name = "lblSave" Then
                                    obj.Enabled = False
                                    obj.ForeColor = Color.Gray
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Decides which entry controls can be used in a form state by walking the top-level panels.
    ''' The children of pnlEntry follow the per-state rules below, and pnlIncStatus is enabled only
    ''' for "new". Top-level group boxes and controls outside panels are not touched.
    ''' </summary>
    Public Sub fieldState(ByRef frm As Form, ByRef state As String)
        Dim ctl As Control
        For Each ctl In frm.Controls
            If TypeOf ctl Is Panel Then
                If ctl.Name = "pnlEntry" Then
                    For Each obj In ctl.Controls
                        ' In "new", text boxes become editable except TxtDelvChargNo, which is
                        ' made read-only, and only the named combo boxes and date pickers are
                        ' enabled. Inner panels and buttons are enabled. gpFind and gpApply open
                        ' with their contents except CbUom and CbCurrency, and every other group
                        ' box is disabled.
                        If state = "new" Then
                            If TypeOf obj Is TextBox Or TypeOf obj Is MaskedTextBox Then
                                If obj.Name = "TxtDelvChargNo" Then
                                    obj.readonly = True
                                Else
                                    obj.enabled = True
                                    obj.readonly = False
                                End If
                            ElseIf TypeOf obj Is ComboBox Or TypeOf obj Is DateTimePicker Then
                                If obj.Name = "CbPostPeriod" Or obj.Name = "TxtDelvCharDate" Or obj.Name = "dtInvFrom" Or obj.Name = "CbCustomer" Or obj.Name = "TxtDelvDateFrom" Or obj.Name = "DateTimePicker1" Or obj.Name = "TxtDelvDateTo" Or obj.Name = "DateTimePicker2" Or obj.Name = "CbHandClass" Or obj.Name = "CbDONo" Then
                                    obj.enabled = True
                                Else
                                    obj.enabled = False
                                End If
                            ElseIf TypeOf obj Is Panel Or TypeOf obj Is Button Then
                                obj.enabled = True
                            ElseIf TypeOf obj Is GroupBox Then
                                If obj.Name = "gpFind" Or obj.Name = "gpApply" Then
                                    obj.enabled = True
                                    For Each ctll In obj.Controls
                                        If TypeOf ctll Is Button Then
                                            ctll.enabled = True
                                        ElseIf TypeOf ctll Is Label Then
                                            ctll.ForeColor = Color.Black
                                        ElseIf TypeOf ctll Is TextBox Then
                                            ctll.enabled = True
                                            ctll.readonly = False
                                        ElseIf TypeOf ctll Is ComboBox Or TypeOf ctll Is MaskedTextBox Or TypeOf ctll Is DateTimePicker Or TypeOf ctll Is CheckBox Then
                                            If ctll.Name = "CbUom" Or ctll.Name = "CbCurrency" Then
                                                ctll.enabled = False
                                            Else
                                                ctll.enabled = True
                                            End If
                                        End If
                                    Next
                                Else
                                    obj.enabled = False
                                End If
                            End If
                        ElseIf state = "edit" Then
                            ' In "edit", every text box is read-only and inner panels are
                            ' disabled. Combo boxes, date pickers and check boxes are enabled
                            ' except the post-period, year, month, charge-date and dtInvFrom
                            ' controls. Only the gpApply group box stays enabled, and ComboBoxes
                            ' inside it keep their current state.
                            If TypeOf obj Is TextBox Or TypeOf obj Is MaskedTextBox Then
                                obj.readonly = True
                            ElseIf TypeOf obj Is ComboBox Or TypeOf obj Is DateTimePicker Or TypeOf obj Is CheckBox Then
                                If obj.Name = "CbPostPeriod" Or obj.Name = "CbDelvChargYearNo" Or obj.Name = "CbDelvChargMonthNo" Or obj.Name = "TxtDelvCharDate" Or obj.Name = "dtInvFrom" Then
                                    obj.enabled = False
                                Else
                                    obj.enabled = True
                                End If
                            ElseIf TypeOf obj Is Panel Then
                                obj.enabled = False
                            ElseIf TypeOf obj Is GroupBox Then
                                If obj.Name = "gpApply" Then
                                    obj.enabled = True
                                    For Each ctll In obj.Controls
                                        If TypeOf ctll Is Button Or TypeOf ctll Is CheckBox Then
                                            ctll.enabled = True
                                        ElseIf TypeOf ctll Is Label Then
                                            ctll.ForeColor = Color.Black
                                        ElseIf TypeOf ctll Is TextBox Then
                                            ctll.enabled = True
                                            ctll.readonly = False
                                        ElseIf TypeOf ctll Is ComboBox Then
                                        End If
                                    Next
                                Else
                                    obj.enabled = False
                                End If
                            End If
                        ElseIf state = "save" Or state = "cancel" Or state = "search" Or state = "delete" Then
                            ' Any other listed state locks every input and button, but leaves
                            ' DataGridViews enabled. A state string outside all the listed ones
                            ' leaves pnlEntry's children unchanged.
                            If TypeOf obj Is TextBox Or TypeOf obj Is MaskedTextBox Then
                                obj.readonly = True
                            ElseIf TypeOf obj Is ComboBox Or TypeOf obj Is DateTimePicker Or TypeOf obj Is CheckBox Or TypeOf obj Is Button Then
                                obj.enabled = False
                            ElseIf TypeOf obj Is Panel Then
                                obj.enabled = False
                            ElseIf TypeOf obj Is DataGridView Then
                                obj.enabled = True
                            ElseIf TypeOf obj Is GroupBox Then
                                obj.enabled = False
                                For Each ctll In obj.Controls
                                    If TypeOf ctll Is Button Then
                                        ctll.enabled = False
                                    ElseIf TypeOf ctll Is TextBox Then
                                        ctll.readonly = True
                                    End If
                                Next
                            End If
                        End If
                    Next
                ElseIf ctl.Name = "pnlIncStatus" Then
                    If state = "new" Then
                        ctl.Enabled = True
                    Else
                        ctl.Enabled = False
                    End If
                Else
                    ' Every other top-level panel, pnlBtn included, is enabled along with its
                    ' direct TextBoxes, whatever the state.
                    ctl.Enabled = True

                    For Each txt In ctl.Controls
                        If TypeOf txt Is TextBox Then
                            txt.enabled = True
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' An exact, case-sensitive match: only "Active" gives "Y", while "active", empty text or
    ''' Nothing give "N". getCmbStatus maps back the other way and turns anything but "Y" into
    ''' "Inactive".
    ''' </summary>
    Public Function getStatus(ByVal st As String) As String
        Dim strVal As String
        If (st = "Active") Then
            strVal = "Y"
        Else
            strVal = "N"
        End If
        Return strVal
    End Function

    Public Function getCmbStatus(ByVal st As String) As String
        Dim strVal As String
        If (st = "Y") Then
            strVal = "Active"
        Else
            strVal = "Inactive"
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Asks the database scalar function dbo.fsecuredate whether a date may be used for a program;
    ''' validateDateFormat passes the assembly name and a yyyy/MM/dd date. A "Y" result gives True
    ''' and "N" gives False. With no row, or any other text, the function reaches its end without a
    ''' Return and yields False, the Boolean default.
    ''' </summary>
    Public Function fSecureDate(ByVal programID As String, ByVal dtSecure As String) As Boolean
        Dim strValue As String
        strSelect = "select dbo.fsecuredate('" & SqlText(programID) & "', '" & SqlText(dtSecure) & "') as Result"
        CachedTable = DAL.GetDataTable(strSelect)
        If CachedTable.Rows.Count > 0 Then
            strValue = CachedTable.Rows(0)("Result").ToString.Trim
            If strValue = "Y" Then
                Return True
            ElseIf strValue = "N" Then
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input becomes the four-letter text "NULL", not Nothing, and any
    ''' other input is returned untrimmed. IsNullOrWhiteSpace on its own already covers the empty
    ''' case.
    ''' </summary>
    Public Function chkString(ByVal str As String) As String
        If String.IsNullOrEmpty(str) Or String.IsNullOrWhiteSpace(str) Then
            strVal = "NULL"
        Else
            strVal = str
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Only the exact text "Y" gives True, and the result is also kept in the shared CheckBoxValue.
    ''' getValCheckBox maps a Boolean back to "Y" or "N".
    ''' </summary>
    Public Function chkCheckBox(ByVal str As String) As Boolean
        If str = "Y" Then
            CheckBoxValue = True
        Else : CheckBoxValue = False
        End If
        Return CheckBoxValue
    End Function

    Public Function getValCheckBox(ByVal bl As Boolean) As String
        If (bl = True) Then
            strVal = "Y"
        Else
            strVal = "N"
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Looks one level inside top-level controls named gbApply, gbFind or pnlEntry. It enables
    ''' cmbStatus only when str is "Y", and enables every other ComboBox it reaches.
    ''' </summary>
    Public Sub setCmbStatus(ByVal str As String, ByRef frm As Form)
        Dim ctl As Control
        For Each ctl In frm.Controls

            If ctl.Name = "gbApply" Or ctl.Name = "gbFind" Or ctl.Name = "pnlEntry" Then
                For Each obj In ctl.Controls
                    If TypeOf obj Is ComboBox Then
                        If obj.Name = "cmbStatus" And (str = "Y") Then
                            obj.Enabled = True
                        ElseIf obj.Name = "cmbStatus" And (str <> "Y") Then
                            obj.Enabled = False
                        Else
                            obj.Enabled = True
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses Char.IsLetter, so any Unicode letter passes; for example "Zoë" gives True. An empty
    ''' string skips the loop and gives True, unlike IsAlphaBetical. No return type is declared, so
    ''' the Boolean comes back boxed as Object.
    ''' </summary>
    Public Function CheckForAlphaCharacters(ByVal StringToCheck As String)

        For i As Integer = 0 To StringToCheck.Length - 1
            If Char.IsLetter(StringToCheck.Chars(i)) = False Then
                Return False
            End If
        Next

        Return True

    End Function

    Public Function IsAlphaBetical(ByVal TestString As String) As Boolean
        'check for Alphabetical
        ' string must contain A-Z, a-z only
        ' Return true if the text consists of letters only

        Dim reply As Boolean
        Dim intLen As Integer
        Dim char1 As String


        intLen = Len(TestString)
        ' Empty input leaves reply at its default False, so an empty string does not count as
        ' alphabetical.
        If intLen > 0 Then
            For i As Integer = 1 To intLen
                char1 = Mid(TestString, i, 1)
                If Not char1 Like "[A-Za-z]" Then
                    Return False
                End If
            Next
            reply = True
        End If
        Return reply
    End Function

    Public Function IsAlphaNumeric(ByVal TestString As String) As Boolean
        'String must contain letters or digits
        'Returns True if text consists of letters and digits only
        Dim reply As Boolean
        Dim intLen As Integer
        Dim char1 As String
        Dim OK As Integer
        intLen = Len(TestString)
        ' Empty input returns False.
        If intLen > 0 Then
            For i As Integer = 1 To intLen
                char1 = Mid(TestString, i, 1)
                ' OK is an Integer, so the Boolean from Like is stored as -1 for True or 0 for
                ' False. The comparison with False still works because False converts to 0.
                OK = char1 Like "[a-zA-Z0-9]"
                If OK = False Then
                    Return False
                End If
            Next
            reply = True
        End If
        Return reply
    End Function

    Public Function IsNumericOnly(ByVal TestString As String) As Boolean
        'String must contain numbers only
        'Returns True if text consists of numbers only
        Dim reply As Boolean
        Dim intLen As Integer
        Dim char1 As String
        Dim OK As Integer, i As Integer

        ' Commas are stripped first, so "1,234.50" is checked as "1234.50" and passes. Empty input
        ' after stripping returns False.
        TestString = TestString.Replace(",", "")
        intLen = Len(TestString)
        If intLen > 0 Then
            For i = 1 To intLen
                char1 = Mid(TestString, i, 1)
                ' Each character must be a digit, a dot or a carriage return. The number of dots
                ' is not checked, so "1.2.3" also passes. On any other character, Exit Function
                ' returns the default False.
                OK = (char1 Like "[0-9]") Or (char1 Like ".") Or (char1 = vbCr)
                If OK = False Then
                    Exit Function
                End If
            Next
            reply = True
        End If
        Return reply
    End Function

    ''' <summary>
    ''' Returns the text before the first space, trimmed, so "C001 - Name" gives "C001"; text with
    ''' no space is returned whole. The result is an Object because no return type is declared.
    ''' </summary>
    Public Function getCode(ByVal valCode As String)
        valCode = valCode.Split(New Char() {" "c}).GetValue(0)
        valCode = valCode.Trim
        Return valCode
    End Function

    ''' <summary>
    ''' The separator string is narrowed to its first character by the implicit String-to-Char
    ''' conversion, so "C001|Name" with "|" gives "C001".
    ''' </summary>
    Public Function getCode(ByVal valCode As String, ByVal separator As String)
        valCode = valCode.Split(New Char() {separator}).GetValue(0)
        valCode = valCode.Trim
        Return valCode
    End Function

    ''' <summary>
    ''' Returns empty text when there is no hyphen; otherwise the text after the first hyphen,
    ''' trimmed, so "C001 - Name" gives "Name".
    ''' </summary>
    Public Function getName(ByVal val As String)
        Dim count As Integer

        ' Split only counts the pieces; the text is cut at IndexOf, the first hyphen, so later
        ' hyphens stay in the name: "C001 - A-B" gives "A-B".
        count = val.Split(New Char() {"-"c}).Count
        If (count > 1) Then
            val = val.Substring(val.IndexOf("-") + 1)
            val = val.Trim
            Return val
        End If
        Return ""
    End Function

    Public Function validateComboBox(ByVal cbo As ComboBox, ByVal str As String)
        'This routine allows the user to input a lookup code directly 
        'into a combo box rather than using the dropdown list

        Dim sReturn As Integer
        Dim mString As String

        ' FindString is a case-insensitive prefix search that returns the index of the first
        ' matching item, or -1. Typing "c0" therefore selects the first item that starts with
        ' "C0". Empty text passes without changing the selection, and unmatched text shows the
        ' NOTEXIST message and returns False.
        sReturn = cbo.FindString(str)
        mString = str

        If mString = "" Then
            Return True
        ElseIf sReturn >= 0 Then
            cbo.SelectedIndex = sReturn
            Return True
        Else

            MessageBox.Show(SysMsg.fGetSysMessage("This value ", "", "NOTEXIST"), SysMsg.fGetmessageType("NOTEXIST"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End If

    End Function

    ''' <summary>
    ''' Resolves typed text against dbo.MST_&lt;tblName&gt;, using the columns &lt;name&gt;Code and
    ''' &lt;name&gt;Name and only rows whose Status is 'Y'. For name "Customer" and tblName
    ''' "Customer", it selects Customer = CustomerCode + ' - ' + CustomerName from dbo.MST_Customer.
    ''' On a match, the box gets the "code - name" text as Text and the code as SelectedValue; if
    ''' several rows match, the last one read wins. name and tblName go into the SQL without
    ''' escaping, so they must be column and table fragments written in code.
    ''' </summary>
    Public Function validateComboBox(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String) As Boolean
        'This routine allows the user to input a lookup code directly 
        'into a combo box rather than using the dropdown list


        If cbo.Text.Trim = "" Then
            Return True
        ElseIf cbo.Text.Trim.Contains("-") Then
            strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where " & name & "Code = '" & SqlText(fSubString(cbo.Text.Trim)) & "' and Status = 'Y'"
            Using dr = DAL.getDataReader(strSelect)
                If dr.HasRows Then
                    While dr.Read
                        cbo.Text = dr(name).ToString.Trim
                        cbo.SelectedValue = dr(name & "Code").ToString.Trim
                    End While
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name)
                    cbo.Select()
                    Return False
                End If
            End Using
        Else
            strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where (" & name & "Code = '" & SqlText(cbo.Text.Trim) & "' OR " & name & "Name = '" & SqlText(cbo.Text.Trim) & "') and Status = 'Y'"
            Using dr = DAL.getDataReader(strSelect)
                If dr.HasRows Then
                    While dr.Read
                        cbo.Text = dr(name).ToString.Trim
                        cbo.SelectedValue = dr(name & "Code").ToString.Trim

                    End While
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name)
                    cbo.Select()
                    Return False
                End If
            End Using
        End If

    End Function

    ''' <summary>
    ''' With one hyphen, the text is cut one character before the hyphen, which drops the space of
    ''' the " - " separator: "C001 - Name" gives "C001". With two or more hyphens, the first two
    ''' pieces are rejoined by a hyphen: "AB-01 - Widget" gives "AB-01 ", keeping the space before
    ''' the second hyphen.
    ''' </summary>
    Public Function fSubString(ByVal field As String) As String
        If field.Trim.Split("-").Length - 1 > 1 Then
            Dim tempField = field.Trim.Split("-")
            Dim myName As String = ""
            Dim i = 0

            For Each item As String In tempField
                myName += item
                If i = 1 Then
                    Exit For
                Else
                    myName += "-"
                    i += 1
                End If
            Next
            Return myName
        Else
            Return field.Substring(0, field.Trim.IndexOf("-") - 1)
        End If
    End Function

    ''' <summary>
    ''' The parameters are untyped, so textFieldName is used late-bound and must provide Text and
    ''' Focus. For date text, a part equal to "" fails because VB's = treats "" and Nothing as
    ''' equal, so "01//2024" is rejected. A failure shows the MANDATORY message, focuses the field
    ''' and returns False, and the result also goes to flgVal.
    ''' </summary>
    Public Function validateMandatory(ByVal textFieldName, ByVal strName) As Boolean
        Dim txt As String
        Dim arrVal() As String
        Dim skip As String = "/"
        'This routine tests whether the user has entered

        '   If the Value contains a "/", then it is assume it is a DATE and checks will be done.
        '   Otherwise normal Mandatory Field checking on a STRING will be done.

        txt = textFieldName.Text

        If (txt.IndexOf(skip) > -1) Then
            arrVal = textFieldName.Text.Split("/")
            If arrVal(0) = Nothing Or arrVal(1) = Nothing Or arrVal(2) = Nothing Then
                MessageBox.Show(SysMsg.fGetSysMessage(strName, "", "MANDATORY"), SysMsg.fGetmessageType("MANDATORY"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                textFieldName.Focus()
                flgVal = False : Return flgVal
            Else
                flgVal = True
            End If
        ElseIf textFieldName.Text = Nothing Or textFieldName.Text = "" Then
            MessageBox.Show(SysMsg.fGetSysMessage(strName, "", "MANDATORY"), SysMsg.fGetmessageType("MANDATORY"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            textFieldName.Focus()
            flgVal = False : Return flgVal
        Else
            flgVal = True
        End If
        Return flgVal

    End Function
    ''' <summary>
    ''' Accepts an empty date in two forms: the trimmed text "/  /" of an unfilled mask, or three
    ''' blank parts. Otherwise each part needs at least two characters, the day must not exceed 31
    ''' and the month must not exceed 12, and the year needs four characters; for example,
    ''' "05/13/2024" fails because 13 &gt; 12. A failure clears the field and shows INVALIDDATE. No
    ''' return type is declared, so the Boolean is returned as Object.
    ''' </summary>
    Public Function validateDateFormat(ByVal textFieldName As MaskedTextBox, ByVal strName As String)
        'Validate Acceptable Date Format
        Dim dt As Date
        If textFieldName.Text.Trim = "/  /" Then
            Return True
        Else
            Dim strDateEntry As String

            strDateEntry = textFieldName.Text.Trim
            Dim dateParts() As String = strDateEntry.Split("/")
            If dateParts(0).Trim = String.Empty And dateParts(1).Trim = String.Empty And dateParts(2).Trim = String.Empty Then
                Return True
            ElseIf dateParts(0).Trim.Length < 2 Then
                textFieldName.Text = ""
                ShowMessageBox("INVALIDDATE", strName)
                Return False
            ElseIf dateParts(1).Trim = String.Empty Or dateParts(1).Trim.Length < 2 Then
                textFieldName.Text = ""
                ShowMessageBox("INVALIDDATE", strName)
                Return False
            ElseIf dateParts(2).Trim = String.Empty Or dateParts(2).Trim.Length < 2 Then
                textFieldName.Text = ""
                ShowMessageBox("INVALIDDATE", strName)
                Return False
            ElseIf CInt(dateParts(0)) > 31 Or CInt(dateParts(1)) > 12 Or dateParts(2).Trim.Length < 4 Then
                textFieldName.Text = ""
                ShowMessageBox("INVALIDDATE", strName)
                Return False
            Else
                ' Only a complete ten-character entry outside search mode gets the exact
                ' dd/MM/yyyy parse. That parse rejects dates such as "31/02/2024" that passed the
                ' range checks. A passing date then goes to the secure-date check.
                If strDateEntry.Length = 10 And Not stateEntry = "search" Then
                    If Not DateTime.TryParseExact(strDateEntry, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) Then
                        textFieldName.Text = ""
                        ShowMessageBox("INVALIDDATE", strName)
                        Return False
                    End If
                    ' The assembly name serves as the program ID and the date is sent as
                    ' yyyy/MM/dd, so 07/03/2024 is checked as 2024/03/07. A SECUREDATE failure
                    ' keeps the entered text, unlike the format failures above.
                    If fSecureDate(Reflection.Assembly.GetExecutingAssembly.GetName().Name, Format(dt, "yyyy/MM/dd")).ToString = False Then
                        ShowMessageBox("SECUREDATE", "")
                        Return False
                    End If
                End If
                Return True
            End If

        End If


    End Function

    ''' <summary>
    ''' The parameters are untyped: textFieldName is used late-bound and digit is compared
    ''' numerically. Non-empty text that IsNumeric rejects shows NUMERIC, is cleared and focused,
    ''' and returns False. Empty or numeric text returns True, and the result is also stored in
    ''' flgVal.
    ''' </summary>
    Public Function validateDecimal(ByVal textFieldName, ByVal digit)
        If Not IsNumeric(textFieldName.Text) And textFieldName.Text <> "" Then
            ShowMessageBox("NUMERIC", "")
            textFieldName.Text = ""
            textFieldName.Focus() : flgVal = False : Return flgVal
        Else
            If textFieldName.Text <> "" Then
                If digit > 0 Then
                    Dim valx As Double
                    Double.TryParse(textFieldName.Text, valx)
                    valx = valx.ToString("N" & digit.ToString)
                    textFieldName.Text = valx
                End If
                flgVal = True
            Else
                flgVal = True
            End If
            Return flgVal
        End If
    End Function

    ''' <summary>
    ''' Reads dbo.FUnfreeze(): "Y" gives True. "N", no row, any other value or a Nothing table all
    ''' give False, the last two by falling through to the Boolean default.
    ''' </summary>
    Public Function fFreeze() As Boolean
        strSelect = "SELECT [dbo].[FUnfreeze]() as Result"
        CachedTable = DAL.GetDataTable(strSelect)
        If CachedTable Is Nothing Then Return False
        If CachedTable.Rows.Count > 0 Then
            Dim val As String
            val = CachedTable.Rows(0)("Result").ToString.Trim
            If val = "Y" Then
                Return True
            ElseIf val = "N" Then
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a '...' SQL literal: it's becomes it''s.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Reads the message for msgCode2 from SYS_Message and shows it prefixed with its Messagecode.
    ''' Every XX before the last two characters of the description becomes parm1, and a trailing YY
    ''' becomes parm2. For example, with description "XX must be before YY", parm1 "Start" and parm2
    ''' "End", the text is "&lt;code&gt; - Start must be before End". Nothing is shown when no row
    ''' matches or the type is not one of the four listed.
    ''' </summary>
    Sub ShowMessageBox(ByVal msgCode2 As String, ByVal parm1 As String, Optional ByVal parm2 As String = "")
        strSelect = "select Message = Messagecode + ' - ' + SUBSTRING(Replace(description,'XX','" & SqlText(parm1) & "'),1,len(replace(Description,'XX', '" & SqlText(parm1) & "'))-2)+replace(right(description,2),'YY','" & SqlText(parm2) & "'), Messagetype from SYS_Message WHERE messageCode2 = '" & SqlText(msgCode2) & "'"
        CachedTable = DAL.GetDataTable(strSelect)
        If CachedTable.Rows.Count > 0 Then
            Dim msgText, msgType As String
            msgText = CachedTable.Rows(0)("Message").ToString().Trim
            msgType = CachedTable.Rows(0)("MessageType").ToString().Trim

            ' The message type picks the icon, and QUESTION shows Yes and No buttons instead of
            ' OK.
            Select Case msgType
                Case "WARNING"
                    MessageBox.Show(msgText, msgType, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "INFORMATION"
                    MessageBox.Show(msgText, msgType, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "ERROR"
                    MessageBox.Show(msgText, msgType, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case "QUESTION"
                    MessageBox.Show(msgText, msgType, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Takes BaseCurr from the MST_USCProfile_Detail row with the latest EffectiveDate on or before
    ''' today, written as yyyy-MM-dd for the comparison. With no such row, it returns empty text.
    ''' </summary>
    Function GetDefaultCurrency() As String
        Dim strReturn As String = ""
        Dim strSql As String = ""
        Dim dt As DataTable

        strSql = "SELECT * FROM MST_USCProfile_Detail WHERE EffectiveDate <= '" & DateTime.Now.ToString("yyyy-MM-dd") & "' ORDER BY EffectiveDate DESC"
        dt = DAL.GetDataTable(strSql)
        If dt.Rows.Count > 0 Then
            strReturn = dt.Rows(0)("BaseCurr")
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Formats strVal with the decimal places of DefaultCurrency, read from MST_Currency. It uses
    ''' DecimalPointPrice when decP is True, otherwise DecimalPointAmount when decA is True,
    ''' otherwise no decimals. For example, "1234.5" with decA and DecimalPointAmount 2 gives
    ''' "1,234.50" in a culture with comma grouping. Empty input formats as 0, and an unknown
    ''' currency code returns empty text.
    ''' </summary>
    Function FormattingNoDecimalValue(ByVal strVal As String, ByVal decP As Boolean, ByVal decA As Boolean) As String
        Dim strReturn As String = ""
        Dim strSql As String = ""
        Dim Val As Double = 0
        Dim d As DataTable

        If strVal.Length > 0 Then
            ' An implicit String-to-Double conversion, so the text must be numeric in the current
            ' culture.
            Val = strVal
        End If
        ' Falls back to IDR and stores it in the shared field, so later calls reuse it.
        If DefaultCurrency = "" Then
            DefaultCurrency = "IDR"
        End If
        strSql = "SELECT * FROM MST_Currency WHERE CurrencyCode = '" & SqlText(DefaultCurrency) & "'"
        d = DAL.GetDataTable(strSql)
        If d.Rows.Count > 0 Then
            Dim decimalPrice As Integer = d.Rows(0)("DecimalPointPrice")
            Dim decimalAmount As Integer = d.Rows(0)("DecimalPointAmount")
            If decP = True Then
                strReturn = FormatNumber(Val, decimalPrice, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            ElseIf decA = True Then
                strReturn = FormatNumber(Val, decimalAmount, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                strReturn = FormatNumber(Val, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
        End If
        Return strReturn
    End Function

    ''' <summary>
    ''' Mono's DateTimePicker raises DropDown but never CloseUp, and gives focus back to the picker
    ''' when its calendar closes. Under Mono only, that return of focus raises CloseUp, so the forms'
    ''' CloseUp handlers run as they do on Windows.
    ''' </summary>
    Public Sub RaiseCloseUpUnderMono(ByVal ParamArray pickers() As DateTimePicker)
        ' Type.GetType("Mono.Runtime") finds a type only under Mono, so on other runtimes no
        ' handlers are attached.
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        ' OnCloseUp is protected, so it is found by reflection and invoked, which raises CloseUp
        ' through the control's own path.
        Dim onCloseUp = GetType(DateTimePicker).GetMethod("OnCloseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each picker In pickers
            ' Each picker gets its own flag, captured by its two lambdas, and a GotFocus without a
            ' preceding DropDown does nothing. Calling this twice for the same picker attaches the
            ' handlers twice, so CloseUp is raised twice.
            Dim dropped = False
            AddHandler picker.DropDown, Sub() dropped = True
            AddHandler picker.GotFocus, Sub()
                                            If dropped Then
                                                dropped = False
                                                onCloseUp.Invoke(picker, {EventArgs.Empty})
                                            End If
                                        End Sub
        Next
    End Sub

End Module
