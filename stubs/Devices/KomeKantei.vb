' Stand-in for the appraisal unit (TCP 10450, commands ending with LF, one status byte per
' answer): ">STARTRTQI ..." answers 0x00 and, once measured, 0x70; ">STOPRTQI" 0x00 then 0x80;
' ">DISCRTQI /1|/0" 0x00 then 0x90. Its 4680-byte little-endian result records are served on
' HTTP 11080 /results/, its database folders on HTTP 11180 (see Sample).
Module KomeKantei

    Sub Command(k As Link, cmd As String)
        Dim p As Dictionary(Of Char, Integer) = Link.Switches(cmd)
        Dim nDone As Byte
        If cmd.StartsWith(">STARTRTQI") Then
            nDone = &H70
        ElseIf cmd.StartsWith(">STOPRTQI") Then
            nDone = &H80
        ElseIf cmd.StartsWith(">DISCRTQI") Then
            nDone = &H90
        Else
            k.Send(New Byte() {&HFF})
            Return
        End If
        k.Send(New Byte() {0})
        k.After(If(nDone = &H70, 3000, 1000), Function()
                                                   If nDone = &H70 Then Measure(p)
                                                   Return New Byte() {nDone}
                                               End Function)
    End Sub

    ''' <summary>
    ''' A new measurement: /A kind, /B runs, grains by /D1 time (/E seconds) or /D2 count (/F),
    ''' /G images, /H compression.
    ''' </summary>
    Function Measure(p As Dictionary(Of Char, Integer)) As Sample
        Dim v = Function(c As Char) If(p.ContainsKey(c), p(c), 0)
        Return New Sample(1, Math.Max(1, v("A"c)), Kokuryu.GrainsByMode(v("D"c), v("E"c) * 20, v("F"c)), v("B"c), v("G"c), v("H"c))
    End Function

    ''' <summary>The record as Class_KomeKantei.Analyze_Result reads it.</summary>
    Function Record(s As Sample) As Byte()
        Dim w As New Rec(&H1248, False)
        Dim r As New Random(s.No)
        ' Milliseconds since 1970 that the program reads as Japan time: the same clock time as below.
        w.Put(0, 8, CLng(Math.Floor((s.Time - New Date(1970, 1, 1, 9, 0, 0)).TotalSeconds)) * 1000 + 1)
        w.Put(8, 2, s.No)
        w.B(&HD) = CByte(s.Runs)
        w.Put(&H10, 4, (30001 << 2) Or s.Kind)
        ' Volume weight (x100) and moisture (x10): whole sample, then each run with its samples.
        Dim nWeight As Integer = 79000 + r.Next(4000)
        Dim nMoisture As Integer = 140 + r.Next(20)
        w.Put(&H14, 4, nWeight)
        w.Put(&H24, 2, nMoisture)
        w.Put(&H26, 2, (20 + r.Next(30)) << 4)
        For n As Integer = 1 To s.Runs
            w.Put(&H14 + 4 * n, 4, nWeight + r.Next(-500, 500))
            w.Put(&H284 + &H260 * (n - 1), 2, nMoisture + r.Next(-3, 4))
            For i As Integer = 0 To 99
                w.Put(&H28A + &H260 * (n - 1) + i * 2, 2, nMoisture + r.Next(-8, 9))
            Next
        Next
        w.B(&H9AB) = CByte(s.Comp)
        w.Put(&H9AC, 4, s.No)
        w.Put(&H9B0, 4, 30001)
        w.Put(&H9B8, 8, s.No)
        w.Put(&H9C0, 2, s.Time.Year)
        w.PutAll(&H9C2, 1, {s.Time.Month, s.Time.Day, s.Time.Hour, s.Time.Minute, s.Time.Second})
        w.B(&H9C8) = 1
        w.B(&H9CB) = CByte(s.Runs)
        w.Put(&H9CC, 2, s.Grains)
        ' Main, middle and fine classes: weight ratios, grain ratios, counts.
        For g As Integer = 0 To 8
            w.PutAll({&H9CE, &H9F8, &HA1C}(g Mod 3) + {14, 12, 26}(g Mod 3) * (g \ 3), 2, s.Total(g))
        Next
        Dim m As Integer = If(s.Kind = 2, 1, 0)
        For n As Integer = 1 To s.Runs
            Dim pos As Integer = &HA6A + 44 * (n - 1)
            w.Put(pos, 2, s.RunGrains(n))
            w.PutAll(pos + 2, 2, s.RunSet(n)(m))
            w.PutAll(pos + 16, 2, s.RunSet(n)(3 + m))
            w.PutAll(pos + 30, 2, s.RunSet(n)(6 + m))
        Next
        ' Eight feature blocks for all grains, eight more for whole grains only.
        For f As Integer = 0 To 7
            s.PutHist(w, &HAEE + f * &H58, f, If(f = 0, 10, 100), 1, 40)
            s.PutHist(w, &HDAE + f * &H58, f, If(f = 0, 10, 100), 1, 40, True)
        Next
        s.PutFlags(w, &H1200)
        w.Put(&H1214, 2, s.No)
        Dim nJulianDay As Long = CLng(s.Time.Date.ToOADate() + 2415019)
        w.Put(&H1238, 8, nJulianDay)
        w.Put(&H1240, 8, nJulianDay)
        Return w.B
    End Function

End Module
