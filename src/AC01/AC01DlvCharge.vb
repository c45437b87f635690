Namespace Global.AC01

    ''' <summary>
    ''' Delivery charges (ACT_DC and its lines ACT_DC_Detail) priced from delivery-order lines
    ''' (ACT_DO, ACT_DO_Detail). Dates arrive as dd/MM/yyyy text and numbers as grid text.
    ''' </summary>
    Public Class AC01DlvCharge
        ''' <summary>
        ''' Each instance makes its own DataAccessLayer, but that class keeps its connection string
        ''' in shared fields, so these queries use whatever connection string was last set on any
        ''' instance.
        ''' </summary>
        Private ReadOnly dal As New DataAccessLayer

        ''' <summary>
        ''' The order of each array must match, entry for entry, the value arrays built in
        ''' HeaderParameters and DetailParameters. Each name serves as both the column name and,
        ''' with "@" in front, the parameter name, so a column added here needs a value in the same
        ''' position there.
        ''' </summary>
        Private Shared ReadOnly HeaderColumns() As String = {"PostPer", "DCDate", "DONo", "DODate", "HandlingClassCode", "CustomerCode", "CustomerSection", "CustPONo", "LocationCode", "PlantCode", "Status", "ProgramID"}
        Private Shared ReadOnly DetailColumns() As String = {"SONo", "CommercialFlag", "TaxCode", "FacilityCode", "ProductNo", "PartNo", "PartName", "Model", "CommodityCode", "SpecificationCode", "CustSpecCode", "CoatingCode", "Oiling", "Thick", "Width", "Length1", "Length2", "Case", "Qty", "Weight", "UOM", "CurrencyCode", "Price", "Amount", "Status", "ProgramID"}

        ''' <summary>
        ''' The columns of a line, with h the DO or charge header and d the line.
        ''' </summary>
        Private Const LineSelect As String = "SELECT h.DONo, h.DODate, d.SONo, h.CustomerCode, c.CustomerName, h.HandlingClassCode, hc.HandlingClassName, d.TaxCode, t.TaxName, d.FacilityCode, f.FacilityName, " &
            "h.LocationCode, l.LocationName, h.PlantCode, p.PlantName, h.CustPONo, d.ProductNo, d.PartNo, d.PartName, d.Model, d.CommodityCode, cm.CommodityName, " &
            "d.SpecificationCode, sp.SpecificationName, d.CoatingCode, co.CoatingName, d.Oiling, d.Thick, d.Width, d.Length1, d.Length2, d.UOM, u.UOMName, d.[Case], " &
            "d.Qty, d.Weight, d.CurrencyCode, cu.CurrencyName, d.Price, d.Amount, h.CustomerSection, d.CustSpecCode, cs.CustSpecName"
        ''' <summary>
        ''' h and d can be either the DO tables or the charge tables. Inner joins on customer,
        ''' handling class, location and plant drop any line whose header code has no master row.
        ''' The left joins keep lines whose detail codes are empty or unknown, and their name
        ''' columns come back NULL.
        ''' </summary>
        Private Const LineJoins As String = " JOIN MST_Customer c ON c.CustomerCode = h.CustomerCode JOIN MST_HandlingClass hc ON hc.HandlingClassCode = h.HandlingClassCode" &
            " JOIN MST_Location l ON l.LocationCode = h.LocationCode JOIN MST_Plant p ON p.PlantCode = h.PlantCode" &
            " LEFT JOIN MST_Tax t ON t.TaxCode = d.TaxCode LEFT JOIN MST_Facility f ON f.FacilityCode = d.FacilityCode" &
            " LEFT JOIN MST_Commodity cm ON cm.CommodityCode = d.CommodityCode LEFT JOIN MST_Specification sp ON sp.SpecificationCode = d.SpecificationCode" &
            " LEFT JOIN MST_Coating co ON co.CoatingCode = d.CoatingCode LEFT JOIN MST_UOM u ON u.UOM = d.UOM" &
            " LEFT JOIN MST_Currency cu ON cu.CurrencyCode = d.CurrencyCode LEFT JOIN MST_CustSpec cs ON cs.CustSpecCode = d.CustSpecCode"

        ''' <summary>
        ''' "UserID-FullName" of the login, or the login itself when no user has it.
        ''' </summary>
        Public Function getUsername(ByVal login As String) As String
            ' The login goes in as a parameter, so quotes in it have no effect on the SQL.
            Dim table As DataTable = dal.GetDataTable("SELECT UserID, FullName FROM SYS_User WHERE UserID = @UserID", DataAccessLayer.Param("@UserID", login))
            ' An unknown login is returned unchanged rather than as an empty string.
            If table.Rows.Count = 0 Then Return login
            ' Both parts are trimmed, so padded values such as "U01 " and "Admin " give
            ' "U01-Admin".
            Return table.Rows(0)("UserID").ToString.Trim & "-" & table.Rows(0)("FullName").ToString.Trim
        End Function

        Public Function GetDONo() As DataTable
            Return dal.GetDataTable("SELECT DONo FROM ACT_DO ORDER BY DONo")
        End Function

        Public Function GetUOM() As DataTable
            Return dal.GetDataTable("SELECT UOM, UOMName FROM MST_UOM WHERE Status = 'Y' ORDER BY UOM")
        End Function

        ''' <summary>
        ''' The delivery-order lines that match; an empty value or an untouched date box matches all.
        ''' </summary>
        Public Function FindNew(ByVal customer As String, ByVal dateFrom As String, ByVal dateTo As String, ByVal handlingClass As String, ByVal doNo As String) As DataTable
            ' "WHERE 1 = 1" lets every filter that follows append " AND ..." the same way, whether
            ' or not any earlier filter was added. CommercialFlag comes from the sales order
            ' through a left join, so it is NULL for a line whose SONo has no ACT_SO row.
            Dim sql As New Text.StringBuilder(LineSelect & ", s.CommercialFlag FROM ACT_DO h JOIN ACT_DO_Detail d ON d.DONo = h.DONo" & LineJoins & " LEFT JOIN ACT_SO s ON s.SONo = d.SONo WHERE 1 = 1")
            Dim parameters As New List(Of SqlClient.SqlParameter)
            AddFilter(sql, parameters, "h.CustomerCode = @Customer", customer)
            ' ToDate returns Nothing for text that is not exactly dd/MM/yyyy, and AddFilter skips
            ' Nothing. A blank or half-filled date box therefore leaves that end of the range
            ' open.
            AddFilter(sql, parameters, "h.DODate >= @DateFrom", ToDate(dateFrom))
            AddFilter(sql, parameters, "h.DODate <= @DateTo", ToDate(dateTo))
            AddFilter(sql, parameters, "h.HandlingClassCode = @HandlingClass", handlingClass)
            AddFilter(sql, parameters, "h.DONo = @DONo", doNo)
            ' Lines are grouped by DO, then kept in the DO's own line order.
            sql.Append(" ORDER BY h.DONo, d.DOSeqNo")
            Return dal.GetDataTable(sql.ToString, parameters.ToArray)
        End Function

        Public Function checkCommercialFlag(ByVal soNo As String) As DataTable
            ' An unknown SONo gives zero rows. btnApply then prices the line with the entered
            ' price instead of zero.
            Return dal.GetDataTable("SELECT CommercialFlag FROM ACT_SO WHERE SONo = @SONo", DataAccessLayer.Param("@SONo", soNo))
        End Function

        ''' <summary>
        ''' Rows when a line of the charge is on a sales invoice.
        ''' </summary>
        Public Function checkNextProcess(ByVal dcNo As String) As DataTable
            ' Only invoice lines with Status 'Y' count, so lines on voided invoices do not block
            ' editing.
            Return dal.GetDataTable("SELECT SlsInvNo FROM ACT_SlsInv_Detail WHERE DCNo = @DCNo AND Status = 'Y'", DataAccessLayer.Param("@DCNo", dcNo))
        End Function

        ''' <summary>
        ''' Inserts the header under a new number: "DC", the year and month of the charge date and a
        ''' five-digit running number for that month. Row 0, column 0 holds the number.
        ''' </summary>
        Public Function saveheader(ByVal postPer As String, ByVal dcDate As String, ByVal doNo As String, ByVal doDate As String, ByVal handlingClass As String, ByVal customer As String, ByVal customerSection As String,
                                   ByVal custPONo As String, ByVal location As String, ByVal plant As String, ByVal status As String, ByVal userID As String, ByVal programID As String) As DataTable
            ' The prefix takes the year and month of the charge date, so "07/03/2024" gives
            ' "DC2403".
            Dim prefix As String = "DC" & CDate(ToDate(dcDate)).ToString("yyMM")
            ' MAX on text works here only because every number under one prefix has the same
            ' length. The "%" is added to the value, not to the SQL.
            Dim last As DataTable = dal.GetDataTable("SELECT MAX(DCNo) AS LastNo FROM ACT_DC WHERE DCNo LIKE @Prefix", DataAccessLayer.Param("@Prefix", prefix & "%"))
            ' The last five characters are the running number. If the last number is
            ' "DC240300042", the next is "DC240300043". When the month has no charge yet, MAX
            ' returns NULL and the count starts at "DC240300001".
            Dim dcNo As String = prefix & (If(IsDBNull(last.Rows(0)("LastNo")), 0, CInt(Right(last.Rows(0)("LastNo"), 5))) + 1).ToString("00000")
            ' ColumnList gives the bracketed column list and the matching "@Name" list from the
            ' same array, so the two lists line up. EntTimestamp is set by the server clock, not
            ' the client's.
            dal.runExecuteQuery("INSERT INTO ACT_DC (DCNo, " & ColumnList(HeaderColumns, "") & ", EntUserID, EntTimestamp) VALUES (@DCNo, " & ColumnList(HeaderColumns, "@") & ", @UserID, GETDATE())",
                                HeaderParameters(dcNo, postPer, dcDate, doNo, doDate, handlingClass, customer, customerSection, custPONo, location, plant, status, userID, programID))
            ' The row is read back by its new number so the caller gets the number in row 0,
            ' column 0. The table is empty if the row cannot be found.
            Return dal.GetDataTable("SELECT DCNo FROM ACT_DC WHERE DCNo = @DCNo", DataAccessLayer.Param("@DCNo", dcNo))
        End Function

        Public Sub updateheader(ByVal dcNo As String, ByVal postPer As String, ByVal dcDate As String, ByVal doNo As String, ByVal doDate As String, ByVal handlingClass As String, ByVal customer As String, ByVal customerSection As String,
                                ByVal custPONo As String, ByVal location As String, ByVal plant As String, ByVal status As String, ByVal userID As String, ByVal programID As String)
            ' Every header column is rewritten, including those left empty, which become NULL.
            ' DCNo only selects the row and is never changed.
            dal.runExecuteQuery("UPDATE ACT_DC SET " & SetList(HeaderColumns) & ", ModUserID = @UserID, ModTimestamp = GETDATE() WHERE DCNo = @DCNo",
                                HeaderParameters(dcNo, postPer, dcDate, doNo, doDate, handlingClass, customer, customerSection, custPONo, location, plant, status, userID, programID))
        End Sub

        Public Sub savedetail(ByVal dcNo As String, ByVal dcSeqNo As String, ByVal soNo As String, ByVal commercialFlag As String, ByVal taxCode As String, ByVal facilityCode As String, ByVal productNo As String,
                              ByVal partNo As String, ByVal partName As String, ByVal model As String, ByVal commodityCode As String, ByVal specificationCode As String, ByVal custSpecCode As String,
                              ByVal coatingCode As String, ByVal oiling As String, ByVal thick As String, ByVal width As String, ByVal length1 As String, ByVal length2 As String, ByVal cases As String,
                              ByVal qty As String, ByVal weight As String, ByVal uom As String, ByVal currencyCode As String, ByVal price As String, ByVal amount As Decimal, ByVal status As String,
                              ByVal userID As String, ByVal programID As String)
            ' The line's key is DCNo and DCSeqNo. DCSeqNo must be integer text, since
            ' DetailParameters converts it with CInt.
            dal.runExecuteQuery("INSERT INTO ACT_DC_Detail (DCNo, DCSeqNo, " & ColumnList(DetailColumns, "") & ", EntUserID, EntTimestamp) VALUES (@DCNo, @DCSeqNo, " & ColumnList(DetailColumns, "@") & ", @UserID, GETDATE())",
                                DetailParameters(dcNo, dcSeqNo, soNo, commercialFlag, taxCode, facilityCode, productNo, partNo, partName, model, commodityCode, specificationCode, custSpecCode,
                                                 coatingCode, oiling, thick, width, length1, length2, cases, qty, weight, uom, currencyCode, price, amount, status, userID, programID))
        End Sub

        ''' <summary>
        ''' Rewrites the line DCNo, DCSeqNo; an unticked line comes with status "N".
        ''' </summary>
        Public Sub updatedetail(ByVal dcNo As String, ByVal dcSeqNo As String, ByVal soNo As String, ByVal commercialFlag As String, ByVal taxCode As String, ByVal facilityCode As String, ByVal productNo As String,
                                ByVal partNo As String, ByVal partName As String, ByVal model As String, ByVal commodityCode As String, ByVal specificationCode As String, ByVal custSpecCode As String,
                                ByVal coatingCode As String, ByVal oiling As String, ByVal thick As String, ByVal width As String, ByVal length1 As String, ByVal length2 As String, ByVal cases As String,
                                ByVal qty As String, ByVal weight As String, ByVal uom As String, ByVal currencyCode As String, ByVal price As String, ByVal amount As Decimal, ByVal status As String,
                                ByVal userID As String, ByVal programID As String)
            ' The whole line is overwritten from the arguments, including Status. The caller's
            ' status therefore decides whether the line stays live.
            dal.runExecuteQuery("UPDATE ACT_DC_Detail SET " & SetList(DetailColumns) & ", ModUserID = @UserID, ModTimestamp = GETDATE() WHERE DCNo = @DCNo AND DCSeqNo = @DCSeqNo",
                                DetailParameters(dcNo, dcSeqNo, soNo, commercialFlag, taxCode, facilityCode, productNo, partNo, partName, model, commodityCode, specificationCode, custSpecCode,
                                                 coatingCode, oiling, thick, width, length1, length2, cases, qty, weight, uom, currencyCode, price, amount, status, userID, programID))
        End Sub

        ''' <summary>
        ''' Voids the lines: Status 'N' with the modifying user and time.
        ''' </summary>
        Public Function deletedetail(ByVal dcNo As String, ByVal userID As String) As Boolean
            ' The lines are marked void, not removed. Because the test is ">= 0", the result is
            ' True even when the charge has no lines.
            Return dal.runExecuteQuery("UPDATE ACT_DC_Detail SET Status = 'N', ModUserID = @UserID, ModTimestamp = GETDATE() WHERE DCNo = @DCNo",
                                       DataAccessLayer.Param("@DCNo", dcNo), DataAccessLayer.Param("@UserID", userID)) >= 0
        End Function

        ''' <summary>
        ''' Voids the header, so its DO can be charged again and an admin still finds it.
        ''' </summary>
        Public Function deleteheader(ByVal dcNo As String, ByVal userID As String) As Boolean
            ' Here the test is "> 0", so the result is False when no header has this DCNo.
            ' btnDelete then stops without resetting the screen.
            Return dal.runExecuteQuery("UPDATE ACT_DC SET Status = 'N', ModUserID = @UserID, ModTimestamp = GETDATE() WHERE DCNo = @DCNo",
                                       DataAccessLayer.Param("@DCNo", dcNo), DataAccessLayer.Param("@UserID", userID)) > 0
        End Function

        Public Function GetTimeStamp(ByVal dcNo As String) As DataTable
            ' The bracketed [Timestamp] column comes back as bytes. btnDelete turns them into hex
            ' text and compares it with the value taken at load to detect another user's change.
            Return dal.GetDataTable("SELECT [Timestamp] FROM ACT_DC WHERE DCNo = @DCNo", DataAccessLayer.Param("@DCNo", dcNo))
        End Function

        Public Function GetHeader(ByVal dcNo As String) As DataTable
            ' This returns the audit fields and the same [Timestamp] for the header panel of a
            ' loaded charge.
            Return dal.GetDataTable("SELECT PostPer, DCDate, EntUserID, EntTimestamp, ModUserID, ModTimestamp, Status, [Timestamp] FROM ACT_DC WHERE DCNo = @DCNo", DataAccessLayer.Param("@DCNo", dcNo))
        End Function

        ''' <summary>
        ''' The charge's live lines in DCSeqNo order; NextProcess holds the sales invoice of an
        ''' invoiced line.
        ''' </summary>
        Public Function GetDetail(ByVal dcNo As String) As DataTable
            ' This is the same line layout as FindNew, but read from the charge tables. The
            ' subquery gives one invoice number per line, the highest when several live invoice
            ' lines point to it, and NULL when none do. Voided lines (Status 'N') are left out.
            Return dal.GetDataTable(LineSelect & ", d.CommercialFlag, d.DCSeqNo, (SELECT MAX(s.SlsInvNo) FROM ACT_SlsInv_Detail s WHERE s.DCNo = d.DCNo AND s.DCSeqNo = d.DCSeqNo AND s.Status = 'Y') AS NextProcess" &
                                    " FROM ACT_DC h JOIN ACT_DC_Detail d ON d.DCNo = h.DCNo" & LineJoins & " WHERE h.DCNo = @DCNo AND d.Status = 'Y' ORDER BY d.DCSeqNo", DataAccessLayer.Param("@DCNo", dcNo))
        End Function

        ''' <summary>
        ''' The charges that match, by delivery date range; only an admin ("Y") sees voided ones.
        ''' </summary>
        Public Function GetSearch(ByVal postPer As String, ByVal dcNo As String, ByVal handlingClass As String, ByVal customer As String, ByVal dateFrom As String, ByVal dateTo As String,
                                  ByVal custPONo As String, ByVal doNo As String, ByVal adminStatus As String) As DataTable
            ' Postper is aliased with that exact casing for the caller's column binding. The inner
            ' joins hide any charge whose handling class or customer is missing from the master
            ' tables.
            Dim sql As New Text.StringBuilder("SELECT h.PostPer AS Postper, h.DCNo, h.DCDate, h.HandlingClassCode, hc.HandlingClassName, h.CustomerCode, c.CustomerName, h.DODate, h.CustPONo, h.DONo, h.Status" &
                                              " FROM ACT_DC h JOIN MST_HandlingClass hc ON hc.HandlingClassCode = h.HandlingClassCode JOIN MST_Customer c ON c.CustomerCode = h.CustomerCode WHERE 1 = 1")
            Dim parameters As New List(Of SqlClient.SqlParameter)
            AddFilter(sql, parameters, "h.PostPer = @PostPer", postPer)
            AddFilter(sql, parameters, "h.DCNo = @DCNo", dcNo)
            AddFilter(sql, parameters, "h.HandlingClassCode = @HandlingClass", handlingClass)
            AddFilter(sql, parameters, "h.CustomerCode = @Customer", customer)
            ' The date range applies to the DO date, not to the charge date DCDate.
            AddFilter(sql, parameters, "h.DODate >= @DateFrom", ToDate(dateFrom))
            AddFilter(sql, parameters, "h.DODate <= @DateTo", ToDate(dateTo))
            AddFilter(sql, parameters, "h.CustPONo = @CustPONo", custPONo)
            AddFilter(sql, parameters, "h.DONo = @DONo", doNo)
            ' Only the exact value "Y" shows voided charges. Any other value, including empty or
            ' Nothing, adds the filter on Status 'Y'.
            If adminStatus <> "Y" Then sql.Append(" AND h.Status = 'Y'")
            sql.Append(" ORDER BY h.DCNo")
            Return dal.GetDataTable(sql.ToString, parameters.ToArray)
        End Function

        ''' <summary>
        ''' Adds the condition with its one parameter unless the value is empty.
        ''' </summary>
        Private Shared Sub AddFilter(ByVal sql As Text.StringBuilder, ByVal parameters As List(Of SqlClient.SqlParameter), ByVal condition As String, ByVal value As Object)
            ' Nothing and whitespace-only values add no condition. A Date from ToDate always has
            ' non-empty text, so it is always added.
            If IsNothing(value) OrElse value.ToString.Trim = "" Then Exit Sub
            sql.Append(" AND " & condition)
            ' The parameter name is everything from the "@" to the end of the condition, so
            ' "h.DODate >= @DateFrom" gives "@DateFrom". Each condition must therefore end with
            ' its one parameter. Strings are trimmed, and other values such as Date pass through
            ' as they are.
            parameters.Add(DataAccessLayer.Param(condition.Substring(condition.IndexOf("@")), If(TypeOf value Is String, value.ToString.Trim, value)))
        End Sub

        ''' <summary>
        ''' A dd/MM/yyyy date, or Nothing for an empty or untouched date box.
        ''' </summary>
        Private Shared Function ToDate(ByVal text As String) As Object
            Dim value As Date
            ' Only the exact pattern with two-digit day and month parses, so "7/3/2024" gives
            ' Nothing. Nothing is read as empty text, and an invalid day such as "31/02/2024" also
            ' fails.
            If Date.TryParseExact(If(text, "").Trim, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, value) Then Return value
            Return Nothing
        End Function

        Private Shared Function ColumnList(ByVal columns() As String, ByVal prefix As String) As String
            ' An empty prefix gives bracketed names, "[PostPer], [DCDate]". The "@" prefix gives
            ' "@PostPer, @DCDate". The brackets let the reserved word Case stand as a column name.
            Return String.Join(", ", columns.Select(Function(column) If(prefix = "", "[" & column & "]", prefix & column)))
        End Function

        Private Shared Function SetList(ByVal columns() As String) As String
            ' For example, this gives "[PostPer] = @PostPer, [DCDate] = @DCDate".
            Return String.Join(", ", columns.Select(Function(column) "[" & column & "] = @" & column))
        End Function

        ''' <summary>
        ''' Empty text goes in as NULL.
        ''' </summary>
        Private Shared Function TextOrNull(ByVal value As String) As Object
            ' Nothing becomes NULL through DataAccessLayer.Param. Otherwise the value is trimmed,
            ' so " A1 " is stored as "A1".
            If String.IsNullOrWhiteSpace(value) Then Return Nothing
            Return value.Trim
        End Function

        ''' <summary>
        ''' Grid text such as "1,250.5"; empty text or "NULL" goes in as NULL.
        ''' </summary>
        Private Shared Function NumberOrNull(ByVal value As String) As Object
            If String.IsNullOrWhiteSpace(value) OrElse value.Trim = "NULL" Then Return Nothing
            ' Thousands separators are removed, and the invariant culture reads "." as the decimal
            ' point, so "1,250.5" gives 1250.5. Any other non-numeric text throws FormatException.
            Return Decimal.Parse(value.Replace(",", ""), Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Parameters(ByVal dcNo As String, ByVal userID As String, ByVal columns() As String, ByVal values() As Object, ByVal ParamArray keys() As SqlClient.SqlParameter) As SqlClient.SqlParameter()
            ' The list starts with the extra key parameters, such as @DCSeqNo. The collection
            ' initializer then adds @DCNo and @UserID after them.
            Dim list As New List(Of SqlClient.SqlParameter)(keys) From {DataAccessLayer.Param("@DCNo", dcNo), DataAccessLayer.Param("@UserID", userID)}
            ' Columns and values are paired by index, so the values array must be at least as long
            ' as the column array.
            For i As Integer = 0 To columns.Length - 1
                list.Add(DataAccessLayer.Param("@" & columns(i), values(i)))
            Next
            Return list.ToArray
        End Function

        Private Shared Function HeaderParameters(ByVal dcNo As String, ByVal postPer As String, ByVal dcDate As String, ByVal doNo As String, ByVal doDate As String, ByVal handlingClass As String, ByVal customer As String,
                                                 ByVal customerSection As String, ByVal custPONo As String, ByVal location As String, ByVal plant As String, ByVal status As String, ByVal userID As String,
                                                 ByVal programID As String) As SqlClient.SqlParameter()
            ' Both dates go through ToDate, so a badly formatted date is stored as NULL rather
            ' than raising an error.
            Return Parameters(dcNo, userID, HeaderColumns, {TextOrNull(postPer), ToDate(dcDate), TextOrNull(doNo), ToDate(doDate), TextOrNull(handlingClass), TextOrNull(customer), TextOrNull(customerSection), TextOrNull(custPONo),
                                                            TextOrNull(location), TextOrNull(plant), TextOrNull(status), TextOrNull(programID)})
        End Function

        Private Shared Function DetailParameters(ByVal dcNo As String, ByVal dcSeqNo As String, ByVal soNo As String, ByVal commercialFlag As String, ByVal taxCode As String, ByVal facilityCode As String,
                                                 ByVal productNo As String, ByVal partNo As String, ByVal partName As String, ByVal model As String, ByVal commodityCode As String,
                                                 ByVal specificationCode As String, ByVal custSpecCode As String, ByVal coatingCode As String, ByVal oiling As String, ByVal thick As String,
                                                 ByVal width As String, ByVal length1 As String, ByVal length2 As String, ByVal cases As String, ByVal qty As String, ByVal weight As String,
                                                 ByVal uom As String, ByVal currencyCode As String, ByVal price As String, ByVal amount As Decimal, ByVal status As String, ByVal userID As String,
                                                 ByVal programID As String) As SqlClient.SqlParameter()
            ' Measures, counts and price are parsed with NumberOrNull. Amount is already a Decimal
            ' and goes in directly, so it is never NULL.
            Return Parameters(dcNo, userID, DetailColumns, {TextOrNull(soNo), TextOrNull(commercialFlag), TextOrNull(taxCode), TextOrNull(facilityCode), TextOrNull(productNo), TextOrNull(partNo), TextOrNull(partName), TextOrNull(model),
                                                            TextOrNull(commodityCode), TextOrNull(specificationCode), TextOrNull(custSpecCode), TextOrNull(coatingCode), TextOrNull(oiling), NumberOrNull(thick), NumberOrNull(width),
                                                            NumberOrNull(length1), NumberOrNull(length2), NumberOrNull(cases), NumberOrNull(qty), NumberOrNull(weight), TextOrNull(uom), TextOrNull(currencyCode), NumberOrNull(price), amount,
                                                            TextOrNull(status), TextOrNull(programID)},
                              DataAccessLayer.Param("@DCSeqNo", CInt(dcSeqNo)))
        End Function
    End Class

End Namespace
