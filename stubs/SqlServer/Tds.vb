' Stand-in replacing SQL Server for this project: a TDS 7.4 server on 127.0.0.1 (port 1433 by default) for
' Mono's System.Data.SqlClient, handing the SQL to SQLite (Engine). PRELOGIN is answered with encryption
' NOT_SUP, so LOGIN7 and everything after it come in plain text. Any login is accepted.
'   dotnet SqlServer.dll <data folder> [port]

Module Program
    Sub Main(args As String())
        Engine.DataDir = Path.GetFullPath(If(args.Length > 0, args(0), "data"))
        Directory.CreateDirectory(Engine.DataDir)
        Dim root = AppContext.BaseDirectory
        Do Until root Is Nothing OrElse IO.File.Exists(Path.Combine(root, "build.proj")) : root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar)) : Loop
        Engine.Root = If(root, Directory.GetCurrentDirectory())
        For Each db In {"Shop", "Licence"}
            Call New Engine(db).Close()
        Next
        Dim port = If(args.Length > 1, CInt(args(1)), 1433), l As New TcpListener(IPAddress.Loopback, port)
        l.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & ", data in " & Engine.DataDir)
        Do
            Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start(l.AcceptTcpClient())
        Loop
    End Sub

    Sub Serve(c As Object)
        Dim db As Engine = Nothing
        Using client = CType(c, TcpClient), s = client.GetStream()
            Try
                Respond(s, db)
            Catch ex As Exception
                If Not TypeOf ex Is IOException Then Console.Error.WriteLine(ex.ToString())
            Finally
                db?.Close()
            End Try
        End Using
    End Sub

    Sub Respond(s As Stream, ByRef db As Engine)
        Do
            Dim type As Byte, status As Byte, msg = Receive(s, type, status)
            If msg Is Nothing Then Return
            Dim w As New TdsWriter, r As New Rd(msg)
            ' Every message of every connection is handled under the one shared Engine.Lock, so
            ' sessions run one at a time; SQL Server serves sessions concurrently.
            SyncLock Engine.Lock
                Select Case type
                    Case 18 ' PRELOGIN: VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS
                        Dim opts = New Byte()() {New Byte() {11, 0, &HC, &H38, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}, off = opts.Length * 5 + 1
                        For k = 0 To opts.Length - 1
                            w.B(k) : w.B(off >> 8) : w.B(off) : w.B(0) : w.B(opts(k).Length) : off += opts(k).Length
                        Next
                        w.B(&HFF)
                        For Each o In opts : w.Raw(o) : Next
                    Case 16 ' LOGIN7: the database by name (ibDatabase at 68, cchDatabase at 70)
                        r.P = 68
                        Dim ib = r.U16(), cch = r.U16()
                        r.P = ib
                        Dim name = r.Uni(cch)
                        Try
                            db?.Close()
                            db = New Engine(name)
                            Dim env As New TdsWriter
                            env.B(1) : env.BVar(db.Name) : env.BVar("master") : w.Token(&HE3, env)
                            env = New TdsWriter : env.B(7) : env.B(5) : env.Raw(TdsWriter.Coll) : env.B(0) : w.Token(&HE3, env)
                            Dim ack As New TdsWriter
                            ack.B(1) : ack.Raw({&H74, 0, 0, 4}) : ack.BVar("Microsoft SQL Server") : ack.Raw({11, 0, 0, 0}) : w.Token(&HAD, ack)
                            ' The packet size is always reported as 4096, and Send cuts replies to
                            ' that size whatever the LOGIN7 packet asked for; SQL Server uses the
                            ' size the client requests.
                            env = New TdsWriter : env.B(4) : env.BVar("4096") : env.BVar("4096") : w.Token(&HE3, env)
                            w.Done(&HFD, 0, 0, 0)
                        Catch ex As Exception
                            w.Err("Cannot open database """ & name & """ requested by the login. " & ex.Message, 4060)
                            w.Done(&HFD, 2, 0, 0)
                        End Try
                    Case 1 ' SQL batch: ALL_HEADERS, then the text
                        If (status And 8) <> 0 Then db.NoCount = False
                        r.P = r.I32()
                        db.Batch(r.Uni((msg.Length - r.P) \ 2), w)
                    Case 3 ' RPC: ALL_HEADERS, the procedure (by name or ProcID 10 = sp_executesql), flags, parameters
                        If (status And 8) <> 0 Then db.NoCount = False
                        r.P = r.I32()
                        ' Of the special procedure IDs only 10 is recognised, and any other ID is
                        ' passed on as sp_unknown; SQL Server maps each of its special procedure
                        ' IDs to its own procedure.
                        Dim n = r.U16(), proc = If(n = &HFFFF, If(r.U16() = 10, "sp_executesql", "sp_unknown"), r.Uni(n))
                        r.U16()
                        Dim ps As New List(Of KeyValuePair(Of String, Object))
                        ' Parameters are read only up to a batch separator byte, so in a message
                        ' carrying several RPC requests only the first is executed; SQL Server
                        ' runs each of them in turn.
                        Do While r.P < msg.Length AndAlso msg(r.P) <> &H80 AndAlso msg(r.P) <> &HFF
                            Dim pn = r.Uni(r.U8())
                            ' The parameter status byte is discarded, so Rpc never learns which
                            ' parameters were marked for output; SQL Server sends those values
                            ' back in RETURNVALUE tokens.
                            r.U8()
                            ps.Add(New KeyValuePair(Of String, Object)(pn, r.Value()))
                        Loop
                        db.Rpc(proc, ps, w)
                    Case 6 ' attention
                        w.Done(&HFD, &H20, 0, 0)
                    Case Else
                        w.Done(&HFD, 0, 0, 0)
                End Select
            End SyncLock
            w.Send(s)
        Loop
    End Sub

    ''' <summary>One message: the packets up to the one with the EOM status bit.</summary>
    Function Receive(s As Stream, ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte, first = True
        Do
            If Not ReadFull(s, h) Then Return Nothing
            type = h(0)
            If first Then status = h(1) : first = False
            Dim d(((CInt(h(2)) << 8) Or h(3)) - 9) As Byte
            If Not ReadFull(s, d) Then Return Nothing
            ms.Write(d, 0, d.Length)
        Loop Until (h(1) And 1) = 1
        Return ms.ToArray()
    End Function

    Function ReadFull(s As Stream, b As Byte()) As Boolean
        Dim n = 0
        Do While n < b.Length
            Dim k = s.Read(b, n, b.Length - n)
            If k <= 0 Then Return False
            n += k
        Loop
        Return True
    End Function
End Module

''' <summary>Reads the little-endian fields and typed values of a client message.</summary>
Public Class Rd
    ReadOnly B As Byte()
    Public P As Integer
    Sub New(b As Byte())
        Me.B = b
    End Sub
    Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(B, P, r, 0, n) : P += n
        Return r
    End Function
    Function U8() As Integer
        P += 1 : Return B(P - 1)
    End Function
    Function U16() As Integer
        P += 2 : Return BitConverter.ToUInt16(B, P - 2)
    End Function
    Function I32() As Integer
        P += 4 : Return BitConverter.ToInt32(B, P - 4)
    End Function
    Function Uni(chars As Integer) As String
        Return Text.Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function
    ''' <summary>Partially length-prefixed data: total length (all ones = NULL), then chunks up to a zero-length one.</summary>
    Function Plp() As Byte()
        P += 8
        If BitConverter.ToInt64(B, P - 8) = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Bytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>An RPC parameter value by its TYPE_INFO: INTN, BITN, FLTN, MONEYN, DATETIMN, DECIMALN,
    ''' n/varchar and n/char (short or max), varbinary, text/ntext/image. NULL is DBNull.</summary>
    Function Value() As Object
        Dim t = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6E, &H6F
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim b = Bytes(n)
                Select Case t
                    Case &H26 : Return If(n = 1, CLng(b(0)), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), If(n = 4, CLng(BitConverter.ToInt32(b, 0)), BitConverter.ToInt64(b, 0))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return If(n = 4, BitConverter.ToInt32(b, 0), (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
                    Case Else
                        If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                End Select
            Case &H6A, &H6C
                U8() : U8()
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim sign = U8(), m(15) As Byte
                Array.Copy(Bytes(n - 1), m, n - 1)
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), sign = 0, CByte(scale))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim max = U16(), b As Byte()
                If t <> &HA5 AndAlso t <> &HAD Then Bytes(5)
                If max = &HFFFF Then
                    b = Plp()
                Else
                    Dim n = U16()
                    b = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If b Is Nothing Then Return DBNull.Value
                If t = &HE7 OrElse t = &HEF Then Return Text.Encoding.Unicode.GetString(b)
                If t = &HA7 OrElse t = &HAF Then Return Text.Encoding.Latin1.GetString(b)
                Return b
            Case &H63, &H23, &H22
                I32()
                If t <> &H22 Then Bytes(5)
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim b = Bytes(n)
                Return If(t = &H63, Text.Encoding.Unicode.GetString(b), If(t = &H23, Text.Encoding.Latin1.GetString(b), CType(b, Object)))
            Case Else
                Throw New SqlErr("Unsupported parameter type 0x" & t.ToString("X2") & ".")
        End Select
    End Function
End Class

''' <summary>Builds a response (tokens) and sends it as packets of type 4.</summary>
Public Class TdsWriter
    ReadOnly M As New MemoryStream
    Public Shared ReadOnly Coll As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Sub B(v As Integer)
        M.WriteByte(CByte(v And 255))
    End Sub
    Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Sub I32(v As Long)
        For k = 0 To 3 : B(CInt((v >> (8 * k)) And 255)) : Next
    End Sub
    Sub I64(v As Long)
        I32(v) : I32(v >> 32)
    End Sub
    Sub Raw(b As Byte())
        M.Write(b, 0, b.Length)
    End Sub
    Sub BVar(s As String)
        B(s.Length) : Raw(Text.Encoding.Unicode.GetBytes(s))
    End Sub
    Sub Token(t As Integer, body As TdsWriter)
        B(t) : U16(CInt(body.M.Length)) : Raw(body.M.ToArray())
    End Sub
    Sub Done(t As Integer, status As Integer, cmd As Integer, n As Long)
        B(t) : U16(status) : U16(cmd) : I64(n)
    End Sub
    Sub Ret(v As Integer)
        B(&H79) : I32(v)
    End Sub
    Sub Err(msg As String, num As Integer)
        Dim e As New TdsWriter
        e.I32(num) : e.B(1) : e.B(16) : e.U16(msg.Length) : e.Raw(Text.Encoding.Unicode.GetBytes(msg)) : e.BVar("SqlServer") : e.BVar("") : e.I32(1)
        Token(&HAA, e)
    End Sub

    ''' <summary>COLMETADATA: nullable columns of BITN, INTN, FLTN, MONEYN, DECIMALN, DATETIMN, nvarchar(max), varbinary(max).</summary>
    Sub ColMeta(cols As List(Of Col))
        B(&H81) : U16(cols.Count)
        For Each c In cols
            I32(0) : U16(1)
            Select Case c.Kind
                Case "bit" : B(&H68) : B(1)
                Case "i1", "i2", "i4", "i8" : B(&H26) : B(Size(c.Kind))
                Case "float" : B(&H6D) : B(8)
                Case "money" : B(&H6E) : B(8)
                Case "dec" : B(&H6A) : B(17) : B(38) : B(c.Scale)
                Case "dt" : B(&H6F) : B(8)
                Case "bin" : B(&HA5) : U16(&HFFFF)
                Case Else : B(&HE7) : U16(&HFFFF) : Raw(Coll)
            End Select
            BVar(c.Name)
        Next
    End Sub

    Shared Function Size(kind As String) As Integer
        Return If(kind = "i1", 1, If(kind = "i2", 2, If(kind = "i4", 4, 8)))
    End Function

    Sub Row(cols As List(Of Col), vals As Object())
        B(&HD1)
        For k = 0 To cols.Count - 1
            Dim v = vals(k), c = cols(k)
            If c.Kind = "str" OrElse c.Kind = "bin" Then
                If TypeOf v Is DBNull Then I64(-1) : Continue For
                Dim b = If(c.Kind = "str", Text.Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte()))
                I64(b.Length)
                If b.Length > 0 Then I32(b.Length) : Raw(b)
                I32(0)
                Continue For
            End If
            If TypeOf v Is DBNull Then B(0) : Continue For
            Select Case c.Kind
                Case "bit" : B(1) : B(If(CBool(v), 1, 0))
                Case "float" : B(8) : Raw(BitConverter.GetBytes(CDbl(v)))
                Case "money"
                    Dim m = CLng(Decimal.Round(CDec(v) * 10000D))
                    B(8) : I32(m >> 32) : I32(m)
                Case "dec"
                    Dim d = CDec(v), u = Decimal.Truncate(Math.Abs(Decimal.Round(d, c.Scale)) * CDec(10 ^ c.Scale)), bits = Decimal.GetBits(u)
                    B(17) : B(If(d < 0, 0, 1)) : I32(bits(0)) : I32(bits(1)) : I32(bits(2)) : I32(0)
                Case "dt"
                    Dim t = CDate(v)
                    B(8) : I32((t.Date - New DateTime(1900, 1, 1)).Days) : I32(Math.Min(25919999L, CLng(Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3))))
                Case Else
                    Dim n = Size(c.Kind)
                    B(n) : For j = 0 To n - 1 : B(CInt((CLng(v) >> (8 * j)) And 255)) : Next
            End Select
        Next
    End Sub

    ''' <summary>Sends the response in packets of at most 4096 bytes, the last one with the EOM bit.</summary>
    Sub Send(s As Stream)
        Dim data = M.ToArray(), pos = 0, id = 1
        Do
            Dim n = Math.Min(4088, data.Length - pos), last = pos + n >= data.Length
            ' Every packet header carries the fixed value 51 in its session ID field, where SQL
            ' Server puts the session's own ID.
            s.Write({4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 51, CByte(id And 255), 0}, 0, 8)
            s.Write(data, pos, n)
            pos += n : id += 1
        Loop Until pos >= data.Length
        s.Flush()
    End Sub
End Class
