' Stand-in replacing SQL Server for this project: one SQLite file per database, the statements of a batch
' or stored procedure run one by one (procedures are kept as their CREATE text in the table tsql_procs),
' and the results written as TDS tokens.

Public Class Var
    Public Typ As String, Value As Object
    Sub New(typ As String, value As Object)
        Me.Typ = typ : Me.Value = value
    End Sub
End Class

Public Class Ctx
    Public Vars As New Dictionary(Of String, Var)(StringComparer.OrdinalIgnoreCase)
    Public Depth As Integer, NoCount As Boolean, Ret As Integer, Returned As Boolean, Src As String = ""
End Class

Public Class Col
    Public Name As String, Kind As String, Scale As Integer
End Class

Public Class Engine
    Public Shared ReadOnly Lock As New Object
    Public Shared DataDir As String, Root As String
    Shared ReadOnly Procs As New Dictionary(Of String, KeyValuePair(Of List(Of St), List(Of St)))
    Shared ReadOnly Storage As String() = {"INTEGER", "REAL", "TEXT", "BLOB"}
    Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    ReadOnly Cn As SqliteConnection
    Public Name As String, NoCount As Boolean
    Dim Out As TdsWriter

    ''' <summary>Opens the database by its LOGIN7 name; a missing file is created from its scripts.</summary>
    Sub New(db As String)
        Name = If(db = "" OrElse db.Equals("Shop", StringComparison.OrdinalIgnoreCase), "Shop", If(db.Equals("Licence", StringComparison.OrdinalIgnoreCase), "Licence", db))
        Dim file = Path.Combine(DataDir, Name & ".db"), isNew = Not IO.File.Exists(file)
        Cn = New SqliteConnection("Data Source=" & file)
        Cn.Open()
        ' The style argument of CONVERT arrives as a third value and is ignored here. A date
        ' converted with a style therefore comes back in the stored yyyy-MM-dd HH:mm:ss.fff form,
        ' not in the layout that style picks in SQL Server.
        Cn.CreateFunction("tsql_conv", Function(a As Object()) Coerce(a(1), CStr(a(0))))
        ' AVG as SQL Server takes it: over integers an integer (the quotient truncated), over other numbers a float
        Cn.CreateAggregate(Of Object, Object(), Object)("tsql_avg", Nothing,
            Function(acc, v) If(v Is Nothing OrElse TypeOf v Is DBNull, acc, If(acc Is Nothing, {Convert.ToDecimal(v, Inv), 1L, TypeOf v Is Long},
                                {acc(0) + Convert.ToDecimal(v, Inv), acc(1) + 1L, acc(2) AndAlso TypeOf v Is Long})),
            Function(acc) If(acc Is Nothing, Nothing, If(acc(2), CObj(CLng(Decimal.Truncate(acc(0) / acc(1)))), CObj(CDbl(acc(0) / acc(1))))))
        Exec("CREATE TABLE IF NOT EXISTS tsql_procs (name TEXT PRIMARY KEY, src TEXT)")
        If Not isNew Then Return
        Dim scripts = If(Name = "Shop", If(Directory.Exists(Path.Combine(Root, "db")), Directory.GetFiles(Path.Combine(Root, "db"), "*.sql"), {}),
                         If(Name = "Licence", {Path.Combine(Root, "stubs", "SqlServer", "Licence.sql")}, {}))
        scripts = scripts.Where(AddressOf IO.File.Exists).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
        For Each f In scripts
            For Each b In Text.RegularExpressions.Regex.Split(IO.File.ReadAllText(f), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                Try
                    Run(b, Nothing, New Ctx With {.Src = b})
                Catch ex As Exception
                    Console.Error.WriteLine(Path.GetFileName(f) & ": " & ex.Message & vbLf & b.Trim())
                End Try
            Next
        Next
        Console.WriteLine("Created " & file & " from " & scripts.Length & " script(s)")
    End Sub

    Sub Close()
        Cn.Close()
    End Sub

    Sub Exec(sql As String, ParamArray p As Object())
        Using c = Cn.CreateCommand()
            c.CommandText = sql
            For i = 0 To p.Length - 1 : c.Parameters.AddWithValue("@p" & i, p(i)) : Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A SQL batch: its results, then a final DONE (with the error flag after an ERROR token).</summary>
    Sub Batch(text As String, w As TdsWriter)
        Dim ctx As New Ctx With {.Src = text, .NoCount = NoCount}, st = 0
        ' An error stops the rest of the batch here. SQL Server ends only the failing statement
        ' for most errors and goes on with the next one.
        Try
            Run(text, w, ctx)
        Catch ex As Exception
            Fail(ex, text, w) : st = 2
        End Try
        NoCount = ctx.NoCount
        w.Done(&HFD, st, 0, 0)
    End Sub

    ''' <summary>An RPC request: a stored procedure by name, or sp_executesql; then RETURNSTATUS and DONEPROC.</summary>
    Sub Rpc(proc As String, ps As List(Of KeyValuePair(Of String, Object)), w As TdsWriter)
        Dim ctx As New Ctx With {.NoCount = NoCount}, st = 0
        Try
            If proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                ctx.Src = CStr(ps(0).Value) : ctx.Depth = 1
                Dim decl = If(ps.Count > 1, New Parser(CStr(ps(1).Value)).Params(), New List(Of St))
                For k = 2 To ps.Count - 1
                    Dim n = ps(k).Key.TrimStart("@"c), d = decl.FirstOrDefault(Function(x) x.Name.Equals(n, StringComparison.OrdinalIgnoreCase))
                    ctx.Vars(n) = New Var(If(d?.Typ, ""), Coerce(ps(k).Value, If(d?.Typ, "")))
                Next
                Run(ctx.Src, w, ctx)
            Else
                Out = w
                ctx.Ret = CallProc(proc, ps, ctx)
            End If
        Catch ex As Exception
            Fail(ex, proc, w) : st = 2
        End Try
        w.Ret(ctx.Ret)
        w.Done(&HFE, st, 0, 0)
    End Sub

    Sub Fail(ex As Exception, what As String, w As TdsWriter)
        Dim m = If(TypeOf ex Is SqliteException, CType(ex, SqliteException).Message, ex.Message)
        Console.Error.WriteLine("[" & Name & "] " & m & " -- " & what.Trim())
        ' Every error goes to the client as number 50000, whatever it was. SQL Server sends each
        ' error's own number, so a client that checks for a particular number never matches here.
        w.Err(m, 50000)
    End Sub

    Sub Run(text As String, w As TdsWriter, ctx As Ctx)
        Out = w
        RunList(New Parser(text).Block(False), ctx)
    End Sub

    Sub RunList(l As List(Of St), ctx As Ctx)
        For Each s In l
            If ctx.Returned Then Return
            RunSt(s, ctx)
        Next
    End Sub

    Function GetVar(ctx As Ctx, n As String) As Var
        Dim v As Var = Nothing
        If Not ctx.Vars.TryGetValue(n, v) Then Throw New SqlErr("Must declare the scalar variable ""@" & n & """.")
        Return v
    End Function

    Sub RunSt(s As St, ctx As Ctx)
        Select Case s.K
            Case "sql" : RunSql(s.A, ctx, False)
            Case "selset" : RunSql(s.A, ctx, True)
            ' A second DECLARE of the same name silently overwrites the variable, where SQL Server
            ' rejects it as already declared in the batch.
            Case "decl" : ctx.Vars(s.Name) = New Var(s.Typ, If(s.A.Count > 0, Coerce(Eval(s.A, ctx), s.Typ), DBNull.Value))
            Case "set"
                Dim v = GetVar(ctx, s.Name)
                v.Value = Coerce(Eval(s.A, ctx), v.Typ)
            Case "if"
                Dim c As New List(Of Tok) From {New Tok("W"c, "CASE"), New Tok("W"c, "WHEN")}
                c.AddRange(s.A) : c.AddRange({New Tok("W"c, "THEN"), New Tok("N"c, "1"), New Tok("W"c, "ELSE"), New Tok("N"c, "0"), New Tok("W"c, "END")})
                If CLng(Eval(c, ctx)) <> 0 Then
                    RunSt(s.Th, ctx)
                ElseIf s.El IsNot Nothing Then
                    RunSt(s.El, ctx)
                End If
            Case "block" : RunList(s.Body, ctx)
            Case "ret"
                ctx.Ret = If(s.A.Count > 0, CInt(Coerce(Eval(s.A, ctx), "int")), 0) : ctx.Returned = True
            Case "exec"
                ' Arguments, OUTPUT ones included, are passed by value: the callee gets a copy in
                ' its own context. Nothing it sets flows back to the caller's variable, as it
                ' would in SQL Server.
                Dim args = s.Args.Select(Function(a) New KeyValuePair(Of String, Object)(a.Key, Eval(a.Value, ctx))).ToList()
                Dim r = CallProc(s.Name, args, ctx)
                If s.Typ <> "" Then GetVar(ctx, s.Typ).Value = CLng(r)
            Case "nocount" : ctx.NoCount = s.Name = "ON"
            Case "proc"
                Dim p As New Parser(ctx.Src) With {.P = 2}
                Exec("INSERT OR REPLACE INTO tsql_procs VALUES (@p0, @p1)", Key(String.Join(".", p.NameParts())), ctx.Src)
            Case "dropproc" : Exec("DELETE FROM tsql_procs WHERE name = @p0", Key(s.Name))
        End Select
    End Sub

    ''' <summary>Runs a stored procedure with its parameters bound (named or by position, defaults filled in).</summary>
    Function CallProc(proc As String, args As List(Of KeyValuePair(Of String, Object)), caller As Ctx) As Integer
        Dim src As Object
        Using c = Cn.CreateCommand()
            c.CommandText = "SELECT src FROM tsql_procs WHERE name = @n"
            c.Parameters.AddWithValue("@n", Key(proc))
            src = c.ExecuteScalar()
        End Using
        If src Is Nothing Then Throw New SqlErr("Could not find stored procedure '" & proc & "'.")
        Dim def As KeyValuePair(Of List(Of St), List(Of St)) = Nothing
        If Not Procs.TryGetValue(CStr(src), def) Then
            Dim p As New Parser(CStr(src)) With {.P = 2}
            p.NameParts()
            If p.At(0).Pu("(") Then p.P += 1
            Dim pars = p.Params()
            Do Until p.At(0).Kw("AS") OrElse p.At(0).K = "E"c : p.P += 1 : Loop
            p.P += 1
            def = New KeyValuePair(Of List(Of St), List(Of St))(pars, p.Block(False))
            Procs(CStr(src)) = def
        End If
        Dim ctx As New Ctx With {.Depth = caller.Depth + 1, .NoCount = caller.NoCount, .Src = CStr(src)}
        For Each a In args.Where(Function(x) x.Key IsNot Nothing)
            If Not def.Key.Any(Function(d) d.Name.Equals(a.Key.TrimStart("@"c), StringComparison.OrdinalIgnoreCase)) Then Throw New SqlErr(a.Key & " is not a parameter for procedure " & proc & ".")
        Next
        Dim pos = 0
        For Each d In def.Key
            Dim found = args.Where(Function(x) x.Key IsNot Nothing AndAlso x.Key.TrimStart("@"c).Equals(d.Name, StringComparison.OrdinalIgnoreCase)).ToList()
            Dim v As Object
            If found.Count > 0 Then
                v = found(0).Value
            ElseIf pos < args.Count AndAlso args(pos).Key Is Nothing Then
                v = args(pos).Value : pos += 1
            ElseIf d.A.Count > 0 Then
                v = Eval(d.A, ctx)
            Else
                Throw New SqlErr("Procedure or function '" & proc & "' expects parameter '@" & d.Name & "', which was not supplied.")
            End If
            ctx.Vars(d.Name) = New Var(d.Typ, Coerce(v, d.Typ))
        Next
        RunList(def.Value, ctx)
        Return ctx.Ret
    End Function

    Function Command(t As List(Of Tok), ctx As Ctx) As SqliteCommand
        Dim used As New HashSet(Of String), c = Cn.CreateCommand()
        c.CommandText = Translate(t, ctx.Vars, used)
        For Each n In used : c.Parameters.AddWithValue("@" & n, Coerce(GetVar(ctx, n).Value, "")) : Next
        Return c
    End Function

    ''' <summary>The value of an expression (SELECT expr); DBNull when it gives no row.</summary>
    Function Eval(t As List(Of Tok), ctx As Ctx) As Object
        Dim e As New List(Of Tok) From {New Tok("W"c, "SELECT")}
        e.AddRange(t)
        Using c = Command(e, ctx), r = c.ExecuteReader()
            Return If(r.Read(), r.GetValue(0), DBNull.Value)
        End Using
    End Function

    ''' <summary>One statement for SQLite: a result set (COLMETADATA, ROWs, DONE), a row count, or SELECT @v = ... assignments.</summary>
    Sub RunSql(t As List(Of Tok), ctx As Ctx, assign As Boolean)
        Dim targets As New List(Of String)
        If assign Then t = Unassign(t, targets)
        Dim first = t(0).U(), rows As New List(Of Object()), decl As String() = Nothing
        Using c = Command(t, ctx), rd = c.ExecuteReader()
            If rd.FieldCount = 0 Then
                If Not ctx.NoCount AndAlso Out IsNot Nothing AndAlso {"INSERT", "UPDATE", "DELETE", "WITH"}.Contains(first) AndAlso rd.RecordsAffected >= 0 Then
                    Out.Done(If(ctx.Depth > 0, &HFF, &HFD), &H11, If(first = "DELETE", &HC4, If(first = "UPDATE", &HC5, &HC3)), rd.RecordsAffected)
                End If
                Return
            End If
            ReDim decl(rd.FieldCount - 1)
            ' a column without a name of its own (an expression with no alias) has none, as in SQL Server
            Dim names = Enumerable.Range(0, rd.FieldCount).Select(Function(k) If(Text.RegularExpressions.Regex.IsMatch(rd.GetName(k), "^[\d.]+$|[()'""+*/|@=<>,-]"), "", rd.GetName(k))).ToArray()
            Do While rd.Read()
                Dim v(rd.FieldCount - 1) As Object
                rd.GetValues(v)
                For k = 0 To v.Length - 1
                    If decl(k) Is Nothing OrElse Storage.Contains(decl(k)) Then
                        Dim n = rd.GetDataTypeName(k)
                        If Not (TypeOf v(k) Is DBNull AndAlso Storage.Contains(n)) Then decl(k) = n
                    End If
                Next
                rows.Add(v)
            Loop
            If rows.Count = 0 Then
                For k = 0 To decl.Length - 1
                    Try
                        decl(k) = rd.GetDataTypeName(k)
                    Catch
                    End Try
                Next
            End If
            If assign Then
                For Each v In rows
                    For k = 0 To targets.Count - 1
                        Dim x = GetVar(ctx, targets(k))
                        x.Value = Coerce(v(k), x.Typ)
                    Next
                Next
                Return
            End If
            If Out Is Nothing Then Return
            Dim cols As New List(Of Col)
            For k = 0 To decl.Length - 1
                Dim kk = k, vals = rows.Select(Function(x) x(kk)).Where(Function(x) Not TypeOf x Is DBNull).ToList()
                Dim kind = If(decl(k) Is Nothing OrElse Storage.Contains(decl(k)), "", TSql.Kind(decl(k)))
                If kind = "" Then
                    ' an expression's own type; text in the stored datetime form (GETDATE(), CONVERT) is a datetime
                    kind = If(vals.Count > 0 AndAlso vals.All(Function(x) TypeOf x Is String AndAlso Text.RegularExpressions.Regex.IsMatch(CStr(x), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")), "dt",
                        If(vals.Any(Function(x) TypeOf x Is String), "str", If(vals.Any(Function(x) TypeOf x Is Byte()), "bin", If(vals.Any(Function(x) TypeOf x Is Double), "float", If(vals.Count > 0, "i4", "str")))))
                End If
                If kind = "i4" AndAlso vals.Any(Function(x) TypeOf x Is Long AndAlso (CLng(x) > Integer.MaxValue OrElse CLng(x) < Integer.MinValue)) Then kind = "i8"
                Dim m = Text.RegularExpressions.Regex.Match(If(decl(k), ""), "^\w+?_\d+_(\d+)")
                cols.Add(New Col With {.Name = names(k), .Kind = kind, .Scale = If(m.Success, CInt(m.Groups(1).Value), 0)})
            Next
            Dim typed = rows.Select(Function(v) Enumerable.Range(0, cols.Count).Select(Function(k) Conv(cols(k).Kind, v(k))).ToArray()).ToList()
            Out.ColMeta(cols)
            For Each v In typed : Out.Row(cols, v) : Next
            Out.Done(If(ctx.Depth > 0, &HFF, &HFD), &H11, &HC1, rows.Count)
        End Using
    End Sub

    ''' <summary>SELECT [TOP n] @a = x, @b = y FROM ... as SELECT [TOP n] x, y FROM ..., the variables in targets.</summary>
    Shared Function Unassign(t As List(Of Tok), targets As List(Of String)) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0, d = 0, s0 = If(t(1).Kw("TOP"), If(t(2).Pu("("), 5, 3), 1), inList = True
        Do While i < t.Count
            If t(i).Pu("(") Then d += 1
            If t(i).Pu(")") Then d -= 1
            If d = 0 AndAlso t(i).Kw("FROM") Then inList = False
            If inList AndAlso d = 0 AndAlso i > 0 AndAlso (i = s0 OrElse t(i - 1).Pu(",")) AndAlso t(i).K = "V"c AndAlso i + 1 < t.Count AndAlso t(i + 1).Pu("=") Then
                targets.Add(t(i).T.Substring(1)) : i += 2 : Continue Do
            End If
            r.Add(t(i)) : i += 1
        Loop
        Return r
    End Function

    ''' <summary>A stored value as the .NET value of its column's TDS type.</summary>
    Shared Function Conv(kind As String, v As Object) As Object
        If TypeOf v Is DBNull Then Return v
        Try
            Select Case kind
                Case "bit" : Return ToBool(v)
                Case "i1", "i2", "i4", "i8" : Return CLng(Math.Truncate(Convert.ToDecimal(v, Inv)))
                Case "money", "dec" : Return Convert.ToDecimal(v, Inv)
                Case "float" : Return Convert.ToDouble(v, Inv)
                Case "dt" : Return DateTime.Parse(Convert.ToString(v, Inv), Inv)
                Case "bin" : Return If(TypeOf v Is Byte(), v, Text.Encoding.UTF8.GetBytes(Convert.ToString(v, Inv)))
                Case Else : Return If(TypeOf v Is Double, CDbl(v).ToString("R", Inv), If(TypeOf v Is Byte(), Text.Encoding.UTF8.GetString(CType(v, Byte())), Convert.ToString(v, Inv)))
            End Select
        Catch ex As Exception
            Throw New SqlErr("Conversion failed when converting the value '" & Convert.ToString(v, Inv) & "' to data type " & kind & ".")
        End Try
    End Function
End Class
