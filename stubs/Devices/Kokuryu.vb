' Stand-in for the grain discriminator's serial line (COM1, reached as TCP 20001 through the
' program's SerialPort stand-in). Commands end with Ctrl-Z: ">START100 ..." answers the ACK byte
' 0x00; "?RESULT100 /V" measures with the last start's switches and answers one 865-byte
' big-endian record (ACK byte first); "?MEASURELOG100 /W /Z" answers the record count (16 bits)
' and every stored record; ">DISCHARGE /1|/0" and ">EMGSTOP" need no answer.
Module Kokuryu
    ''' <summary>The last >START100 switches.</summary>
    Private mStart As New Dictionary(Of Char, Integer)

    Sub Command(k As Link, cmd As String)
        If cmd.StartsWith(">START100") Then
            mStart = Link.Switches(cmd)
            k.Send(New Byte() {0})
        ElseIf cmd.StartsWith("?RESULT100") Then
            Dim p As Dictionary(Of Char, Integer) = mStart
            k.After(1500, Function() Record(Measure(p), False))
        ElseIf cmd.StartsWith("?MEASURELOG100") Then
            Dim list As List(Of Sample)
            SyncLock Sample.All
                list = Sample.All.Where(Function(s) s.Unit = 0).ToList()
            End SyncLock
            Dim w As New Rec(2, True)
            w.Put(0, 2, list.Count)
            k.Send(w.B.Concat(list.SelectMany(Function(s) Record(s, True))).ToArray())
        ElseIf cmd.StartsWith(">EMGSTOP") Then
            k.Later = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A new measurement: /A kind, grains by /#1 time (/C seconds) or /#2 count (/D), runs from
    ''' the first digit of /E, /G images, /H compression.
    ''' </summary>
    Function Measure(p As Dictionary(Of Char, Integer)) As Sample
        Dim v = Function(c As Char) If(p.ContainsKey(c), p(c), 0)
        Dim nGrains As Integer = GrainsByMode(v("#"c), v("C"c) * 20, v("D"c))
        Return New Sample(0, Math.Max(1, v("A"c)), nGrains, v("E"c) \ 10, v("G"c), v("H"c))
    End Function

    ''' <summary>Grains for time mode 1 or count mode 2, else 1000.</summary>
    Function GrainsByMode(nMode As Integer, nByTime As Integer, nByCount As Integer) As Integer
        Return If(nMode = 1, nByTime, If(nMode = 2, nByCount, 1000))
    End Function

    ''' <summary>
    ''' The 865-byte record as Class_kokuryu.Analyze_Result reads it. In the stored log the
    ''' calibration curve number counts from 0.
    ''' </summary>
    Function Record(s As Sample, bLog As Boolean) As Byte()
        Dim w As New Rec(865, True)
        w.Put(1, 4, 20250001)
        w.Put(5, 4, s.No)
        Text.Encoding.ASCII.GetBytes("R" & s.No.ToString("00000000")).CopyTo(w.B, 9)
        w.Put(21, 2, s.Time.Year)
        w.PutAll(23, 1, {s.Time.Month, s.Time.Day, s.Time.Hour, s.Time.Minute, s.Time.Second})
        w.Put(28, 2, s.Grains)
        w.B(30) = CByte(s.Kind - 1)
        w.B(31) = CByte(If(bLog, 0, 1))
        w.B(33) = CByte(s.Comp)
        w.B(34) = CByte(If((s.Gazou And 4) <> 0, 1, 0))
        ' Weight ratios at 35, grain ratios at 91, counts at 147: main, middle, fine classes.
        For g As Integer = 0 To 8
            w.PutAll(35 + 56 * (g \ 3) + {0, 14, 26}(g Mod 3), 2, s.Total(g))
        Next
        ' Whiteness, length, width, thickness: mean and deviation, then the histograms.
        For f As Integer = 0 To 3
            Dim st() As Double = s.Stat(f, 40)
            w.Put(203 + f * 4, 2, CLng(st(0) * 100))
            w.Put(205 + f * 4, 2, CLng(st(1) * 100))
            s.PutHist(w, {588, 219, 342, 465}(f), f, 0, 0, 40)
        Next
        For n As Integer = 1 To s.Runs
            Dim pos As Integer = 711 + 45 * (n - 1)
            w.Put(pos, 2, s.RunGrains(n))
            w.PutAll(pos + 2, 2, s.RunSet(n)(0))
            w.PutAll(pos + 16, 2, s.RunSet(n)(3))
            w.PutAll(pos + 30, 2, s.RunSet(n)(6))
        Next
        s.PutFlags(w, 846)
        Return w.B
    End Function
End Module
