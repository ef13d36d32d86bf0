' Stand-in replacing SQL Server for this project: the T-SQL subset the shop sends, read into tokens,
' split into statements (IF/ELSE, BEGIN/END, DECLARE, SET, RETURN, EXEC) and rewritten for SQLite.
' Schema.Table becomes the SQLite table "Schema.Table" (dbo tables keep their bare name), given its
' bare name as alias after FROM/JOIN/UPDATE/INTO so that Schema.Table.Column and Table.Column work.

Public Class Tok
    ''' <summary>W word, Q [quoted] name, S string, N number, V @variable, P punctuation, E end.</summary>
    Public K As Char, T As String
    Sub New(k As Char, t As String)
        Me.K = k : Me.T = t
    End Sub
    Function U() As String
        Return If(K = "W"c, T.ToUpperInvariant(), "")
    End Function
    Function Kw(ParamArray w As String()) As Boolean
        Return K = "W"c AndAlso w.Contains(U())
    End Function
    Function Pu(s As String) As Boolean
        Return K = "P"c AndAlso T = s
    End Function
End Class

''' <summary>A parsed statement: sql, decl, set, selset, if, block, ret, exec, nocount, proc, dropproc, nop.</summary>
Public Class St
    Public K As String = "nop", A As New List(Of Tok), Name As String = "", Typ As String = ""
    Public Th As St, El As St, Body As List(Of St)
    Public Args As New List(Of KeyValuePair(Of String, List(Of Tok)))
End Class

Public Class SqlErr
    Inherits Exception
    Sub New(m As String)
        MyBase.New(m)
    End Sub
End Class

Public Class Parser
    Public Shared ReadOnly Starts As String() = {"SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "BEGIN", "END",
        "RETURN", "EXEC", "EXECUTE", "PRINT", "CREATE", "DROP", "ALTER", "WITH", "WHILE", "TRUNCATE", "USE", "COMMIT", "ROLLBACK", "GO"}
    ReadOnly L As List(Of Tok)
    Public P As Integer

    Sub New(text As String)
        L = TSql.Lex(text)
    End Sub

    Function At(o As Integer) As Tok
        Return If(P + o < L.Count, L(P + o), New Tok("E"c, ""))
    End Function

    Function Block(untilEnd As Boolean) As List(Of St)
        Dim r As New List(Of St)
        Do
            Do While At(0).Pu(";") : P += 1 : Loop
            If At(0).K = "E"c Then Exit Do
            If untilEnd AndAlso At(0).Kw("END") Then P += 1 : Exit Do
            r.Add(Stmt())
        Loop
        Return r
    End Function

    Function Stmt() As St
        Do While At(0).Pu(";") : P += 1 : Loop
        Dim t = At(0), u = t.U(), s As New St
        Select Case u
            Case "BEGIN"
                P += 1
                ' BEGIN TRAN, COMMIT and ROLLBACK become no-ops. Each statement is committed as it
                ' runs, and a ROLLBACK undoes nothing, unlike in SQL Server.
                If At(0).Kw("TRAN", "TRANSACTION") Then P += 1 : Return s
                s.K = "block" : s.Body = Block(True)
            Case "COMMIT", "ROLLBACK"
                P += 1
                If At(0).Kw("TRAN", "TRANSACTION") Then P += 1
            Case "IF"
                P += 1 : s.K = "if" : s.A = Until() : s.Th = Stmt()
                Do While At(0).Pu(";") : P += 1 : Loop
                If At(0).Kw("ELSE") Then P += 1 : s.El = Stmt()
            Case "DECLARE"
                P += 1 : s.K = "block" : s.Body = New List(Of St)
                Do
                    Dim d As New St With {.K = "decl", .Name = At(0).T.Substring(1)}
                    P += 1
                    If At(0).Kw("AS") Then P += 1
                    d.Typ = TypeName()
                    If At(0).Pu("=") Then P += 1 : d.A = Until(True)
                    s.Body.Add(d)
                    If Not At(0).Pu(",") Then Exit Do
                    P += 1
                Loop
            Case "SET"
                P += 1
                If At(0).K = "V"c Then
                    s.K = "set" : s.Name = At(0).T.Substring(1) : P += 2 : s.A = Until()
                Else
                    If At(0).Kw("NOCOUNT") Then s.K = "nocount"
                    Dim a = Until()
                    s.Name = If(a.Count > 0, a(a.Count - 1).U(), "")
                End If
            Case "RETURN"
                P += 1 : s.K = "ret"
                If Not (At(0).K = "E"c OrElse At(0).Pu(";") OrElse Starts.Contains(At(0).U())) Then s.A = Until()
            Case "EXEC", "EXECUTE"
                P += 1 : s.K = "exec"
                If At(0).K = "V"c AndAlso At(1).Pu("=") Then s.Typ = At(0).T.Substring(1) : P += 2
                s.Name = String.Join(".", NameParts())
                Do Until At(0).K = "E"c OrElse At(0).Pu(";") OrElse Starts.Contains(At(0).U())
                    Dim n As String = Nothing
                    If At(0).K = "V"c AndAlso At(1).Pu("=") Then n = At(0).T : P += 2
                    Dim a = Until(True)
                    If a.Count > 0 AndAlso a(a.Count - 1).Kw("OUTPUT", "OUT") Then a.RemoveAt(a.Count - 1)
                    s.Args.Add(New KeyValuePair(Of String, List(Of Tok))(n, a))
                    If Not At(0).Pu(",") Then Exit Do
                    P += 1
                Loop
            ' PRINT text never reaches the client and USE does not switch databases; both are only
            ' skipped.
            Case "PRINT", "USE", "GO"
                P += 1 : Until()
            Case "CREATE", "ALTER", "DROP"
                Dim w = At(1).U()
                If w = "PROC" OrElse w = "PROCEDURE" Then
                    If u = "DROP" Then
                        P += 2 : s.K = "dropproc" : s.Name = String.Join(".", NameParts())
                    Else
                        s.K = "proc" : s.A = L.GetRange(P, L.Count - P) : P = L.Count  ' the rest of the batch
                    End If
                ElseIf w = "VIEW" AndAlso u = "CREATE" Then
                    s.K = "sql" : s.A = L.GetRange(P, L.Count - P) : P = L.Count
                ElseIf w = "SCHEMA" Then
                    P += 3
                    If At(0).Kw("AUTHORIZATION") Then P += 2
                Else
                    s.K = "sql" : s.A = Until()
                End If
            Case Else
                s.K = "sql"
                If u = "SELECT" Then
                    Dim i = If(At(1).Kw("TOP"), If(At(2).Pu("("), 5, 3), 1)
                    If At(i).K = "V"c AndAlso At(i + 1).Pu("=") Then s.K = "selset"
                End If
                s.A = Until()
                If s.A.Count = 0 Then P += 1 : Throw New SqlErr("Incorrect syntax near '" & t.T & "'.")
        End Select
        Return s
    End Function

    ''' <summary>Tokens up to the end of the statement: ';', an unmatched ')', or the word that starts the next one.</summary>
    Function Until(Optional comma As Boolean = False) As List(Of Tok)
        Dim r As New List(Of Tok), d = 0, cs = 0, f = "", main = False, setSeen = False
        Do While P < L.Count
            Dim t = L(P), u = t.U()
            If t.K = "P"c Then
                If t.T = "(" Then
                    d += 1
                ElseIf t.T = ")" Then
                    If d = 0 Then Exit Do
                    d -= 1
                ElseIf d = 0 AndAlso (t.T = ";" OrElse (comma AndAlso t.T = ",")) Then
                    Exit Do
                End If
            ElseIf d = 0 AndAlso t.K = "W"c Then
                If u = "CASE" Then
                    cs += 1
                ElseIf u = "END" AndAlso cs > 0 Then
                    cs -= 1
                ElseIf r.Count > 0 AndAlso Starts.Contains(u) AndAlso Not (u = "ELSE" AndAlso cs > 0) Then
                    Dim prev = r(r.Count - 1).U(), cont = False
                    Select Case u
                        Case "SELECT" : cont = {"UNION", "ALL", "EXCEPT", "INTERSECT"}.Contains(prev) OrElse ((f = "INSERT" OrElse f = "WITH") AndAlso Not main)
                        Case "INSERT", "UPDATE", "DELETE" : cont = prev = "ON" OrElse (f = "WITH" AndAlso Not main)
                        Case "SET" : cont = (f = "UPDATE" AndAlso Not setSeen) OrElse prev = "UPDATE" OrElse prev = "DELETE"
                        Case "WITH" : cont = Not (At(1).K = "W"c OrElse At(1).K = "Q"c)
                    End Select
                    If Not cont Then Exit Do
                    If u = "SET" Then setSeen = True Else main = True
                ElseIf u = "VALUES" Then
                    main = True
                End If
            End If
            If r.Count = 0 Then f = u
            r.Add(t) : P += 1
        Loop
        Return r
    End Function

    Function TypeName() As String
        Dim s = At(0).T.ToLowerInvariant()
        P += 1
        If At(0).Pu("(") Then
            Do Until At(0).Pu(")") OrElse At(0).K = "E"c : s &= At(0).T : P += 1 : Loop
            s &= ")" : P += 1
        End If
        Return s
    End Function

    Function NameParts() As List(Of String)
        Dim r As New List(Of String) From {At(0).T}
        P += 1
        Do While At(0).Pu(".") : r.Add(At(1).T) : P += 2 : Loop
        Return r
    End Function

    ''' <summary>Parameter list: @name type [= literal] [OUTPUT], as in CREATE PROCEDURE and sp_executesql.</summary>
    Function Params() As List(Of St)
        Dim r As New List(Of St)
        Do While At(0).K = "V"c
            Dim d As New St With {.K = "decl", .Name = At(0).T.Substring(1)}
            P += 1
            If At(0).Kw("AS") Then P += 1
            d.Typ = TypeName()
            If At(0).Pu("=") Then
                P += 1
                If At(0).Pu("-") Then d.A.Add(At(0)) : P += 1
                d.A.Add(At(0)) : P += 1
            End If
            Do While At(0).Kw("OUTPUT", "OUT", "READONLY") : P += 1 : Loop
            r.Add(d)
            If Not At(0).Pu(",") Then Exit Do
            P += 1
        Loop
        Return r
    End Function
End Class

Public Module TSql
    ReadOnly Schemas As String() = {"Catalog", "Customers", "Order", "Settings", "dbo"}
    ReadOnly Types As String() = {"bit", "tinyint", "smallint", "int", "integer", "bigint", "money", "smallmoney", "decimal", "numeric", "float", "real",
        "datetime", "smalldatetime", "date", "datetime2", "image", "varbinary", "binary", "char", "nchar", "varchar", "nvarchar", "text", "ntext", "uniqueidentifier"}
    ReadOnly NotAlias As String() = {"WHERE", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "JOIN", "ON", "ORDER", "GROUP", "HAVING", "UNION",
        "EXCEPT", "INTERSECT", "VALUES", "OUTER", "DEFAULT", "OUTPUT"}
    Public Const NowSql = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"
    Public Const DtFormat = "yyyy-MM-dd HH:mm:ss.fff"
    ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    Function Lex(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0
        Do While i < s.Length
            Dim c = s(i), j = i + 1, nx = If(j < s.Length, s(j), " "c)
            If Char.IsWhiteSpace(c) Then
                i = j : Continue Do
            ElseIf c = "-"c AndAlso nx = "-"c Then
                j = s.IndexOf(vbLf, i) : i = If(j < 0, s.Length, j) : Continue Do
            ElseIf c = "/"c AndAlso nx = "*"c Then
                j = s.IndexOf("*/", i + 2) : i = If(j < 0, s.Length, j + 2) : Continue Do
            ElseIf c = "["c OrElse c = """"c OrElse c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c = "N"c OrElse c = "n"c Then c = "'"c : j += 1
                Dim e = If(c = "["c, "]"c, c), sb As New Text.StringBuilder
                Do While j < s.Length
                    If s(j) = e Then
                        If j + 1 < s.Length AndAlso s(j + 1) = e Then sb.Append(e) : j += 2 : Continue Do
                        Exit Do
                    End If
                    sb.Append(s(j)) : j += 1
                Loop
                r.Add(New Tok(If(c = "'"c, "S"c, "Q"c), sb.ToString())) : i = j + 1 : Continue Do
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "."c) : j += 1 : Loop
                r.Add(New Tok("N"c, s.Substring(i, j - i)))
            ElseIf c = "@"c OrElse c = "_"c OrElse c = "#"c OrElse Char.IsLetter(c) Then
                Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0) : j += 1 : Loop
                r.Add(New Tok(If(c = "@"c, "V"c, "W"c), s.Substring(i, j - i)))
            Else
                If j < s.Length AndAlso {"<>", "!=", "<=", ">=", "||"}.Contains(s.Substring(i, 2)) Then j += 1
                r.Add(New Tok("P"c, s.Substring(i, j - i)))
            End If
            i = j
        Loop
        Return r
    End Function

    Function Q(n As String) As String
        Return """" & n.Replace("""", """""") & """"
    End Function

    Function Emit(t As Tok) As String
        Select Case t.K
            Case "Q"c : Return Q(t.T)
            Case "S"c : Return "'" & t.T.Replace("'", "''") & "'"
            Case Else : Return t.T
        End Select
    End Function

    ''' <summary>Procedure key: "schema.name" in lower case, dbo when no schema is given.</summary>
    Function Key(name As String) As String
        Dim p = New Parser(name).NameParts()
        Return If(p.Count = 1, "dbo." & p(0), p(p.Count - 2) & "." & p(p.Count - 1)).ToLowerInvariant()
    End Function

    ''' <summary>What a declared T-SQL type becomes: bit, i1, i2, i4, i8, money, dec, float, dt, bin, str ("" for none).</summary>
    Function Kind(ty As String) As String
        Dim b = If(ty, "").ToLowerInvariant()
        Dim n = b.IndexOfAny("(_ ".ToCharArray())
        If n >= 0 Then b = b.Substring(0, n)
        Select Case b
            Case "" : Return ""
            Case "bit" : Return "bit"
            Case "tinyint" : Return "i1"
            Case "smallint" : Return "i2"
            Case "int", "integer" : Return "i4"
            Case "bigint" : Return "i8"
            Case "money", "smallmoney" : Return "money"
            Case "decimal", "numeric" : Return "dec"
            Case "float", "real", "double" : Return "float"
            Case "datetime", "smalldatetime", "date", "datetime2" : Return "dt"
            Case "image", "varbinary", "binary", "blob" : Return "bin"
            Case Else : Return "str"
        End Select
    End Function

    Function ToBool(v As Object) As Boolean
        If TypeOf v Is String Then
            Dim b As Boolean
            If Boolean.TryParse(CStr(v).Trim(), b) Then Return b
        End If
        Return Convert.ToDecimal(v, Inv) <> 0
    End Function

    ''' <summary>A value as SQLite stores it for a declared type: Long, Double, String, Byte() or DBNull.</summary>
    Function Coerce(v As Object, ty As String) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Try
            Select Case Kind(ty)
                Case "bit" : Return If(ToBool(v), 1L, 0L)
                ' There is no range check: a value too large for int, smallint or tinyint is kept
                ' as a Long, where SQL Server raises an arithmetic overflow.
                Case "i1", "i2", "i4", "i8" : Return CLng(Math.Truncate(Convert.ToDecimal(v, Inv)))
                ' Money and decimal values are held as Double, so they can carry binary rounding
                ' that SQL Server's exact decimal types do not.
                Case "money", "dec", "float" : Return Convert.ToDouble(v, Inv)
                Case "dt"
                    Dim d = If(TypeOf v Is DateTime, CDate(v), DateTime.Parse(CStr(v), Inv))
                    Return d.ToString(DtFormat, Inv)
                Case "bin" : Return If(TypeOf v Is Byte(), v, Text.Encoding.UTF8.GetBytes(CStr(v)))
                ' A declared length such as varchar(5) is not applied, so a longer value stays
                ' whole. SQL Server truncates or rejects it.
                Case "str"
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    If TypeOf v Is DateTime Then Return CDate(v).ToString(DtFormat, Inv)
                    If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
                    Return Convert.ToString(v, Inv)
                Case Else
                    If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
                    If TypeOf v Is Decimal Then Return CDbl(v)
                    If TypeOf v Is DateTime Then Return CDate(v).ToString(DtFormat, Inv)
                    Return v
            End Select
        Catch ex As Exception When Not TypeOf ex Is SqlErr
            Throw New SqlErr("Conversion failed when converting the value '" & Convert.ToString(v, Inv) & "' to data type " & ty & ".")
        End Try
    End Function

    Function IsStr(t As Tok, vars As Dictionary(Of String, Var)) As Boolean
        Dim v As Var = Nothing
        Return t.K = "S"c OrElse (t.K = "V"c AndAlso vars.TryGetValue(t.T.Substring(1), v) AndAlso (TypeOf v.Value Is String OrElse Kind(v.Typ) = "str"))
    End Function

    ''' <summary>One statement as SQLite text; the @variables it names are added to used.</summary>
    Function Translate(t As List(Of Tok), vars As Dictionary(Of String, Var), used As HashSet(Of String)) As String
        If t.Count > 1 AndAlso t(0).Kw("CREATE") AndAlso t(1).Kw("TABLE", "INDEX", "UNIQUE", "CLUSTERED", "NONCLUSTERED") Then t = FixTable(t)
        Dim sb As New Text.StringBuilder, ins As New Dictionary(Of Integer, String), i = 0, E As New Tok("E"c, "")
        Do While i < t.Count
            If ins.ContainsKey(i) Then sb.Append(ins(i))
            Dim k = t(i), u = k.U(), nx = If(i + 1 < t.Count, t(i + 1), E), prev = If(i > 0, t(i - 1), E)
            sb.Append(" ")
            If (k.K = "W"c OrElse k.K = "Q"c) AndAlso nx.Pu(".") Then
                Dim parts As New List(Of Tok) From {k}, j = i + 1
                Do While j + 1 < t.Count AndAlso t(j).Pu(".") : parts.Add(t(j + 1)) : j += 2 : Loop
                i = j
                Dim sch = Schemas.FirstOrDefault(Function(x) String.Equals(x, k.T, StringComparison.OrdinalIgnoreCase))
                If sch Is Nothing Then
                    sb.Append(String.Join(".", parts.Select(AddressOf Emit)))
                ElseIf parts.Count > 2 Then
                    sb.Append(Q(parts(1).T) & "." & String.Join(".", parts.Skip(2).Select(AddressOf Emit)))
                Else
                    sb.Append(Q(If(sch = "dbo", parts(1).T, sch & "." & parts(1).T)))
                    Dim a = If(i < t.Count, t(i), E)
                    Dim hasAlias = a.K = "Q"c OrElse a.Kw("AS") OrElse (a.K = "W"c AndAlso Not NotAlias.Contains(a.U()) AndAlso Not Parser.Starts.Contains(a.U()))
                    If sch <> "dbo" AndAlso (prev.Kw("FROM", "JOIN", "UPDATE", "INTO") OrElse prev.Pu(",")) AndAlso Not hasAlias Then sb.Append(" AS " & Q(parts(1).T))
                End If
                Continue Do
            End If
            Select Case k.K
                Case "V"c
                    Select Case k.T.ToUpperInvariant()
                        Case "@@IDENTITY" : sb.Append("last_insert_rowid()")
                        ' changes() counts only the rows changed by the last INSERT, UPDATE or
                        ' DELETE, so after a SELECT it does not give the rows read as @@ROWCOUNT
                        ' does. @@ERROR and @@TRANCOUNT are always 0 here.
                        Case "@@ROWCOUNT" : sb.Append("changes()")
                        Case "@@ERROR", "@@TRANCOUNT" : sb.Append("0")
                        Case Else
                            Dim n = k.T.Substring(1).ToLowerInvariant()
                            used.Add(n) : sb.Append("@" & n)
                    End Select
                Case "S"c
                    If (prev.Pu("=") OrElse prev.Pu("<>") OrElse prev.Pu("!=")) AndAlso (k.T.ToLowerInvariant() = "true" OrElse k.T.ToLowerInvariant() = "false") Then
                        sb.Append(If(k.T.ToLowerInvariant() = "true", "1", "0"))
                    Else
                        sb.Append(Emit(k))
                    End If
                Case "P"c
                    ' Only a + next to a string literal or a string variable becomes ||. Between
                    ' two text columns it stays +, which SQLite treats as numeric addition where
                    ' SQL Server would concatenate.
                    sb.Append(If(k.T = "+" AndAlso (IsStr(prev, vars) OrElse IsStr(nx, vars)), "||", k.T))
                Case "W"c
                    If u = "TOP" Then
                        ' TOP n / TOP (n) / TOP 100 PERCENT -> LIMIT n at the end of this SELECT
                        Dim x = If(nx.Pu("("), t(i + 2), nx), j = i + If(nx.Pu("("), 4, 2)
                        ' A percentage other than 100 is dropped along with the rest of TOP, so
                        ' all rows come back. SQL Server returns only that share of them.
                        If j < t.Count AndAlso t(j).Kw("PERCENT") Then
                            j += 1
                        Else
                            Dim n = If(x.K = "V"c, "@" & x.T.Substring(1).ToLowerInvariant(), x.T)
                            If x.K = "V"c Then used.Add(n.Substring(1))
                            Insert(ins, FindEnd(t, j, False), " LIMIT " & n)
                        End If
                        i = j : Continue Do
                    End If
                    If nx.Pu("(") AndAlso u = "CONVERT" Then
                        ' CONVERT(type, x [, style]) -> tsql_conv('type', x [, style])
                        Dim j = i + 3, ty = t(i + 2).T
                        If j < t.Count AndAlso t(j).Pu("(") Then
                            Do Until t(j).Pu(")") : ty &= t(j).T : j += 1 : Loop
                            ty &= ")" : j += 1
                        End If
                        sb.Append("tsql_conv('" & ty.Replace("'", "''") & "',")
                        i = j + 1 : Continue Do
                    End If
                    Select Case If(nx.Pu("("), u, "")
                        Case "ISNULL" : sb.Append("IFNULL")
                        Case "AVG" : sb.Append("tsql_avg")
                        ' LENGTH counts trailing spaces, which SQL Server's LEN leaves out.
                        Case "LEN" : sb.Append("LENGTH")
                        Case "SUBSTRING" : sb.Append("SUBSTR")
                        Case "SCOPE_IDENTITY" : sb.Append("last_insert_rowid")
                        Case "GETDATE" : sb.Append(NowSql) : i += 3 : Continue Do
                        Case Else : sb.Append(k.T)
                    End Select
                Case Else
                    sb.Append(Emit(k))
            End Select
            i += 1
        Loop
        If ins.ContainsKey(t.Count) Then sb.Append(ins(t.Count))
        Return sb.ToString()
    End Function

    Sub Insert(ins As Dictionary(Of Integer, String), at As Integer, s As String)
        ins(at) = If(ins.ContainsKey(at), ins(at), "") & s
    End Sub

    ''' <summary>Index of the ')' that closes the current level (or the end; outside a call also at UNION or ';').</summary>
    Function FindEnd(t As List(Of Tok), j As Integer, inCall As Boolean) As Integer
        Dim d = 0
        Do While j < t.Count
            If t(j).Pu("(") Then
                d += 1
            ElseIf t(j).Pu(")") Then
                If d = 0 Then Return j
                d -= 1
            ElseIf d = 0 AndAlso Not inCall AndAlso (t(j).Pu(";") OrElse t(j).Kw("UNION", "EXCEPT", "INTERSECT")) Then
                Return j
            End If
            j += 1
        Loop
        Return j
    End Function

    ''' <summary>CREATE TABLE/INDEX for SQLite: IDENTITY column as INTEGER PRIMARY KEY AUTOINCREMENT (other keys
    ''' become UNIQUE), decimal(p,s) kept as the type name decimal_p_s, text columns COLLATE NOCASE,
    ''' no CLUSTERED, (max), ON [PRIMARY] or WITH (...).</summary>
    Function FixTable(t As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok), d = 0, col = -1, ident = False, i = 0
        Dim W = Function(s As String) New Tok("W"c, s)
        Do While i < t.Count
            Dim k = t(i), u = k.U(), nx = If(i + 1 < t.Count, t(i + 1), New Tok("E"c, ""))
            If u = "CLUSTERED" OrElse u = "NONCLUSTERED" Then i += 1 : Continue Do
            If (u = "ON" AndAlso nx.T.ToUpperInvariant() = "PRIMARY") OrElse u = "TEXTIMAGE_ON" Then i += 2 : Continue Do
            If u = "WITH" AndAlso nx.Pu("(") Then i = FindEnd(t, i + 2, True) + 1 : Continue Do
            If k.Pu("(") AndAlso nx.Kw("MAX") Then i += 3 : Continue Do
            If u = "IDENTITY" Then
                r.RemoveRange(col + 1, r.Count - col - 1)
                r.AddRange({W("INTEGER"), W("PRIMARY"), W("KEY"), W("AUTOINCREMENT")})
                ident = True : i += 1
                ' The seed and increment of IDENTITY(seed, increment) are skipped, and SQLite's
                ' AUTOINCREMENT numbering is used in their place.
                If i < t.Count AndAlso t(i).Pu("(") Then i = FindEnd(t, i + 1, True) + 1
                Continue Do
            End If
            If d = 1 AndAlso col >= 0 AndAlso r.Count - 1 = col AndAlso (k.K = "W"c OrElse k.K = "Q"c) AndAlso Types.Contains(k.T.ToLowerInvariant()) Then
                Dim b = k.T.ToLowerInvariant()
                If Kind(b) = "dec" AndAlso nx.Pu("(") Then
                    Dim e = FindEnd(t, i + 2, True)
                    b = "decimal_" & String.Join("_", t.GetRange(i + 2, e - i - 2).Where(Function(x) x.K = "N"c).Select(Function(x) x.T))
                    i = e + 1
                Else
                    i += 1
                    If nx.Pu("(") AndAlso Not t(i + 1).Kw("MAX") Then i = FindEnd(t, i + 1, True) + 1
                End If
                r.Add(W(b))
                ' NOCASE folds only ASCII letters, so accented letters still compare by case,
                ' unlike SQL Server's case-insensitive default collations.
                If Kind(b) = "str" Then r.Add(W("COLLATE")) : r.Add(W("NOCASE"))
                Continue Do
            End If
            If k.Pu("(") Then
                d += 1
                If d = 1 Then col = r.Count + 1
            ElseIf k.Pu(")") Then
                d -= 1
            ElseIf k.Pu(",") AndAlso d = 1 Then
                col = r.Count + 1
            End If
            r.Add(k) : i += 1
        Loop
        If ident Then
            For m = r.Count - 2 To 0 Step -1
                If r(m).Kw("PRIMARY") AndAlso r(m + 1).Kw("KEY") AndAlso Not (m + 2 < r.Count AndAlso r(m + 2).Kw("AUTOINCREMENT")) Then
                    r(m) = W("UNIQUE") : r.RemoveAt(m + 1)
                End If
            Next
        End If
        Return r
    End Function
End Module
