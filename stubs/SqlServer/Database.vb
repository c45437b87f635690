' SQL Server stand-in, part 2 of 2: runs T-SQL on SQLite (Mono.Data.Sqlite), rewriting only the
' T-SQL forms this project's statements use and SQLite lacks.

''' <summary>
''' The rows of one statement: column names, rows of values, and the changed-row count.
''' </summary>
Public Class StatementResult
    Public Columns As New List(Of String)
    Public Rows As New List(Of Object())
    Public IsQuery As Boolean
    Public Count As Integer
    Public Command As Integer
End Class

''' <summary>
''' One in-memory SQLite database shared by every connection, one statement at a time.
''' </summary>
Public Class Database
    Private ReadOnly connection As New SqliteConnection("Data Source=:memory:")
    ''' <summary>
    ''' The schema's functions by name: their parameter names and the query of their RETURN.
    ''' </summary>
    Private ReadOnly functions As New Dictionary(Of String, Tuple(Of String(), String))(StringComparer.OrdinalIgnoreCase)

    Public Sub New()
        SqliteFunction.RegisterFunction(GetType(GetDateFunction))
        SqliteFunction.RegisterFunction(GetType(LenFunction))
        SqliteFunction.RegisterFunction(GetType(RightFunction))
        SqliteFunction.RegisterFunction(GetType(RowVersionFunction))
        connection.Open()
    End Sub

    ''' <summary>
    ''' Runs a script: GO lines part its batches; lines that start with -- are comments.
    ''' </summary>
    Public Sub RunScript(ByVal script As String)
        script = Regex.Replace(script, "^\s*--.*$", "", RegexOptions.Multiline)
        For Each batch In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            For Each statement In SplitStatements(batch)
                Execute(statement, New Dictionary(Of String, Object))
            Next
        Next
    End Sub

    ''' <summary>
    ''' The statements of a batch, parted at semicolons outside literals and brackets.
    ''' </summary>
    Public Shared Function SplitStatements(ByVal batch As String) As List(Of String)
        Dim statements As New List(Of String)
        If Regex.IsMatch(batch, "^\s*CREATE\s+FUNCTION", RegexOptions.IgnoreCase) Then
            statements.Add(batch)
            Return statements
        End If
        Dim start = 0, quote As Char = Nothing
        For i = 0 To batch.Length - 1
            Dim c = batch(i)
            If quote <> Nothing Then
                If c = quote OrElse (quote = "["c AndAlso c = "]"c) Then quote = Nothing
            ElseIf c = "'"c OrElse c = """"c OrElse c = "["c Then
                quote = c
            ElseIf c = ";"c Then
                statements.Add(batch.Substring(start, i - start))
                start = i + 1
            End If
        Next
        statements.Add(batch.Substring(start))
        Return statements.Where(Function(s) s.Trim <> "").ToList
    End Function

    Public Function Execute(ByVal statement As String, ByVal parameters As Dictionary(Of String, Object)) As StatementResult
        Dim result As New StatementResult
        Dim definition = Regex.Match(statement, "^\s*CREATE\s+FUNCTION\s+(?:\[?dbo\]?\.)?\[?(\w+)\]?\s*\((.*?)\)\s*RETURNS\s+.+?\s+AS\s+BEGIN\s+RETURN\s*(.*)\bEND\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If definition.Success Then
            Dim names = Regex.Matches(definition.Groups(2).Value, "@\w+").Cast(Of Match).Select(Function(m) m.Value).ToArray
            functions(definition.Groups(1).Value) = Tuple.Create(names, definition.Groups(3).Value.Trim)
            Return result
        End If
        Dim sql = Rewrite(statement)
        Using command = connection.CreateCommand()
            command.CommandText = sql
            For Each parameter In parameters
                command.Parameters.Add(New SqliteParameter(parameter.Key, ToSqlite(parameter.Value)))
            Next
            Dim verb = Regex.Match(sql, "^\s*(\w+)").Groups(1).Value.ToUpperInvariant
            If verb = "SELECT" OrElse verb = "WITH" Then
                result.IsQuery = True
                result.Command = &HC1
                Using reader = command.ExecuteReader()
                    For i = 0 To reader.FieldCount - 1
                        result.Columns.Add(reader.GetName(i))
                    Next
                    While reader.Read()
                        Dim values(reader.FieldCount - 1) As Object
                        reader.GetValues(values)
                        result.Rows.Add(values)
                    End While
                End Using
                result.Count = result.Rows.Count
            Else
                result.Count = command.ExecuteNonQuery()
                result.Command = If(verb = "INSERT", &HC3, If(verb = "DELETE", &HC4, If(verb = "UPDATE", &HC5, 0)))
                Dim table = Regex.Match(sql, "^\s*CREATE\s+TABLE\s+\[?(\w+)\]?", RegexOptions.IgnoreCase)
                For Each column As Match In Regex.Matches(statement, "\[?(\w+)\]?\s+ROWVERSION\b", RegexOptions.IgnoreCase)
                    AddRowVersionTriggers(table.Groups(1).Value, column.Groups(1).Value)
                Next
            End If
        End Using
        Return result
    End Function

    ''' <summary>
    ''' A ROWVERSION column takes a fresh, rising value on every insert and update of its row.
    ''' </summary>
    Private Sub AddRowVersionTriggers(ByVal table As String, ByVal column As String)
        Using command = connection.CreateCommand()
            command.CommandText = String.Format("CREATE TRIGGER [{0}_{1}_insert] AFTER INSERT ON [{0}] BEGIN UPDATE [{0}] SET [{1}] = TSQL_ROWVERSION() WHERE rowid = NEW.rowid; END;" &
                                                "CREATE TRIGGER [{0}_{1}_update] AFTER UPDATE ON [{0}] WHEN NEW.[{1}] IS OLD.[{1}] BEGIN UPDATE [{0}] SET [{1}] = TSQL_ROWVERSION() WHERE rowid = NEW.rowid; END;", table, column)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Dates go in as text that sorts as it compares: yyyy-MM-dd, with the time when it has one.
    ''' </summary>
    Private Shared Function ToSqlite(ByVal value As Object) As Object
        If TypeOf value Is Date Then Return FormatDate(value)
        If TypeOf value Is Decimal Then Return CDbl(value)
        Return value
    End Function

    Public Shared Function FormatDate(ByVal value As Date) As String
        Return value.ToString(If(value.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.fff"), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' T-SQL to SQLite: the schema's function calls inlined, no dbo. prefix or WITH (NOLOCK),
    ''' "select Alias = expr" as "expr AS Alias", + between strings as ||, RIGHT as TSQL_RIGHT,
    ''' ROWVERSION as BLOB. Literals are left as they are.
    ''' </summary>
    Public Function Rewrite(ByVal sql As String) As String
        sql = InlineFunctions(sql)
        sql = OutsideLiterals(sql, Function(code) Regex.Replace(code, "\[?\bdbo\]?\.", "", RegexOptions.IgnoreCase))
        sql = OutsideLiterals(sql, Function(code) Regex.Replace(code, "\bwith\s*\(\s*nolock\s*\)", "", RegexOptions.IgnoreCase))
        sql = OutsideLiterals(sql, Function(code) Regex.Replace(code, "\bright\s*\(", "TSQL_RIGHT(", RegexOptions.IgnoreCase))
        sql = OutsideLiterals(sql, Function(code) Regex.Replace(code, "\bROWVERSION\b", "BLOB", RegexOptions.IgnoreCase))
        sql = OutsideLiterals(sql, Function(code) Regex.Replace(code, "\+(?!\s*\d)", Function(m) If(Regex.IsMatch(code.Substring(0, m.Index), "(^|[^\w.@])\d+(\.\d+)?\s*$"), "+", "||")))
        Dim aliased = Regex.Match(sql, "^\s*select\s+(\w+)\s*=(?!=)", RegexOptions.IgnoreCase)
        If aliased.Success Then
            Dim finish = TopLevelEnd(sql, aliased.Index + aliased.Length)
            sql = "SELECT " & sql.Substring(aliased.Index + aliased.Length, finish - aliased.Index - aliased.Length) & " AS " & aliased.Groups(1).Value & " " & sql.Substring(finish)
        End If
        Return sql
    End Function

    ''' <summary>
    ''' Applies the change to the text between string literals.
    ''' </summary>
    Private Shared Function OutsideLiterals(ByVal sql As String, ByVal change As Func(Of String, String)) As String
        Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
        For i = 0 To parts.Length - 1 Step 2
            parts(i) = change(parts(i))
        Next
        Return String.Concat(parts)
    End Function

    ''' <summary>
    ''' Where the expression that starts at start ends: a closing bracket at its own depth, or a
    ''' comma or FROM there when atComma, or the end of the text.
    ''' </summary>
    Private Shared Function TopLevelEnd(ByVal sql As String, ByVal start As Integer, Optional ByVal atComma As Boolean = True) As Integer
        Dim depth = 0, inLiteral = False
        For i = start To sql.Length - 1
            Dim c = sql(i)
            If c = "'"c Then
                inLiteral = Not inLiteral
            ElseIf Not inLiteral Then
                If c = "("c Then depth += 1
                If c = ")"c Then depth -= 1
                If depth < 0 OrElse (atComma AndAlso depth = 0 AndAlso (c = ","c OrElse Regex.IsMatch(sql.Substring(i), "^\sfrom\b", RegexOptions.IgnoreCase))) Then Return i
            End If
        Next
        Return sql.Length
    End Function

    ''' <summary>
    ''' Each call of a schema function becomes its query, with the arguments in place of the
    ''' parameters.
    ''' </summary>
    Private Function InlineFunctions(ByVal sql As String) As String
        For Each name In functions.Keys
            Dim call_ = New Regex("(?:\[?\bdbo\]?\.)?\[?\b" & name & "\]?\s*\(", RegexOptions.IgnoreCase)
            Dim found = call_.Match(sql)
            While found.Success
                Dim finish = TopLevelEnd(sql, found.Index + found.Length, False)
                Dim arguments As New List(Of String)
                Dim position = found.Index + found.Length
                While position < finish
                    Dim argumentEnd = TopLevelEnd(sql, position)
                    arguments.Add(sql.Substring(position, argumentEnd - position))
                    position = argumentEnd + 1
                End While
                Dim body = functions(name).Item2
                For i = 0 To Math.Min(arguments.Count, functions(name).Item1.Length) - 1
                    body = Regex.Replace(body, Regex.Escape(functions(name).Item1(i)) & "\b", "(" & arguments(i).Replace("$", "$$") & ")", RegexOptions.IgnoreCase)
                Next
                sql = sql.Substring(0, found.Index) & "(" & body & ")" & sql.Substring(finish + 1)
                found = call_.Match(sql, found.Index + body.Length)
            End While
        Next
        Return sql
    End Function
End Class

<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class GetDateFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Return Now.ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>
''' T-SQL LEN: the length without trailing spaces.
''' </summary>
<SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class LenFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If IsDBNull(args(0)) Then Return DBNull.Value
        Return Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture).TrimEnd(" "c).Length
    End Function
End Class

<SqliteFunction(Name:="TSQL_RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class RightFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
        Dim text = Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture)
        Return text.Substring(Math.Max(0, text.Length - CInt(args(1))))
    End Function
End Class

''' <summary>
''' A fresh rowversion: eight bytes, big-endian, rising across the database.
''' </summary>
<SqliteFunction(Name:="TSQL_ROWVERSION", Arguments:=0, FuncType:=FunctionType.Scalar)>
Public Class RowVersionFunction
    Inherits SqliteFunction
    Private Shared last As Long = &H7D0
    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Dim bytes = BitConverter.GetBytes(Threading.Interlocked.Increment(last))
        Array.Reverse(bytes)
        Return bytes
    End Function
End Class
