' Stand-in for the measurement store behind the grain discriminator's and the appraisal unit's LAN
' side: each measurement is one numbered folder (.../database/ascending.bin lists them, and
' .../database/NNNNN/ holds logfeat.bin, imageN.bin and the JPEG images), and the appraisal unit
' lists its result records under /results/. Values are computed from the measuring command.
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions

Public Class Sample
    Public Shared All As New List(Of Sample)

    ''' <summary>Folder and reception number, from 1.</summary>
    Public No As Integer
    ''' <summary>0 grain discriminator, 1 appraisal unit.</summary>
    Public Unit As Integer
    ''' <summary>/A of the command: 1 brown, 2 polished, 3 brewing.</summary>
    Public Kind As Integer
    Public Grains As Integer
    Public Runs As Integer
    ''' <summary>/G image bits and /H compression.</summary>
    Public Gazou As Integer
    Public Comp As Integer
    Public Time As Date = Now
    Private R As Random
    ''' <summary>Ratio sets (see MakeSet) of the whole sample and of each run.</summary>
    Public Total As Integer()()
    Public RunSet(3)()() As Integer
    ''' <summary>Per grain: whiteness, length, width, thickness, areas, volume, aspect, class.</summary>
    Public Feat(8)() As Double

    ' Mean of each feature by kind (brown / polished), its scale in logfeat.bin and its histogram
    ' start and bin width in tenths.
    Shared ReadOnly Mean(,) As Double = {{20, 40}, {5.1, 4.9}, {2.9, 2.75}, {2.05, 1.95}, {11.5, 10.5}, {8.2, 7.6}, {15.5, 13.5}, {1.76, 1.78}}
    Shared ReadOnly Scale() As Integer = {10, 100, 100, 100, 100, 100, 100, 100, 1}
    Shared ReadOnly HistStart() As Integer = {100, 40, 20, 15, 50, 50, 50, 10}
    Shared ReadOnly HistWidth() As Integer = {10, 1, 1, 1, 5, 5, 5, 1}

    Sub New(nUnit As Integer, nKind As Integer, nGrains As Integer, nRuns As Integer, nGazou As Integer, nComp As Integer)
        Unit = nUnit : Kind = nKind : Gazou = nGazou : Comp = nComp
        Grains = Math.Max(1, Math.Min(5999, nGrains))
        Runs = Math.Max(1, Math.Min(3, nRuns))
        SyncLock All
            No = All.Count + 1
            R = New Random(No * 7919 + Kind * 101 + Grains)
            Total = MakeSet(Grains)
            For k As Integer = 1 To Runs
                RunSet(k) = MakeSet(RunGrains(k))
            Next
            Dim m As Integer = If(Kind = 2, 1, 0)
            For f As Integer = 0 To 8
                Feat(f) = New Double(Grains - 1) {}
                For i As Integer = 0 To Grains - 1
                    If f = 8 Then
                        Feat(f)(i) = If(R.Next(100) < 78, 0, R.Next(1, 6))
                    Else
                        Feat(f)(i) = Math.Round(Mean(f, m) * (1 + (R.NextDouble + R.NextDouble - 1) * 0.08), 2)
                    End If
                Next
            Next
            All.Add(Me)
        End SyncLock
    End Sub

    Function RunGrains(k As Integer) As Integer
        Return Grains \ Runs + If(k = 1, Grains Mod Runs, 0)
    End Function

    ''' <summary>
    ''' Weight ratios (main 7, middle 6, fine 13 classes, each summing to 100.00 %), grain ratios
    ''' likewise, then the grain counts from the grain ratios.
    ''' </summary>
    Function MakeSet(n As Integer) As Integer()()
        Dim s(8)() As Integer
        For g As Integer = 0 To 5
            Dim c As Integer = {7, 6, 13}(g Mod 3)
            Dim rest As Integer = 10000
            s(g) = New Integer(c - 1) {}
            s(g)(0) = 7000 + R.Next(2000)
            rest -= s(g)(0)
            For i As Integer = 1 To c - 1
                s(g)(i) = If(i = c - 1, rest, Math.Min(rest, (rest \ (c - i)) * R.Next(50, 150) \ 100))
                rest -= s(g)(i)
            Next
        Next
        For g As Integer = 6 To 8
            s(g) = s(g - 3).Select(Function(v) CInt(v * CLng(n) \ 10000)).ToArray()
        Next
        Return s
    End Function

    ''' <summary>
    ''' Mean, sample deviation and histogram (bins of HistWidth from HistStart) of feature f over
    ''' the grains, or over the whole-grain class only.
    ''' </summary>
    Function Stat(f As Integer, nBins As Integer, Optional bSeiryu As Boolean = False) As Double()
        Dim v = Enumerable.Range(0, Grains).Where(Function(i) Not bSeiryu OrElse Feat(8)(i) = 0).Select(Function(i) Feat(f)(i)).ToArray()
        Dim res(nBins + 1) As Double
        If v.Length = 0 Then Return res
        res(0) = v.Average()
        res(1) = If(v.Length > 1, Math.Sqrt(v.Sum(Function(x) (x - res(0)) ^ 2) / (v.Length - 1)), 0)
        For Each x As Double In v
            res(2 + Math.Max(0, Math.Min(nBins - 1, CInt(Math.Floor((x * 10 - HistStart(f)) / HistWidth(f)))))) += 1
        Next
        Return res
    End Function

    ''' <summary>
    ''' Writes feature f's block: mean and deviation (when nMean &gt; 0, times nMean and 100), then
    ''' start, width and bin count bytes, nPad bytes, and nBins 16-bit counts.
    ''' </summary>
    Sub PutHist(w As Rec, pos As Integer, f As Integer, nMean As Integer, nPad As Integer, nBins As Integer, Optional bSeiryu As Boolean = False)
        Dim s() As Double = Stat(f, nBins, bSeiryu)
        If nMean > 0 Then
            w.Put(pos, 2, CLng(s(0) * nMean))
            w.Put(pos + 2, 2, CLng(s(1) * 100))
            pos += 4
        End If
        w.B(pos) = CByte(HistStart(f))
        w.B(pos + 1) = CByte(HistWidth(f))
        w.B(pos + 2) = CByte(nBins)
        For i As Integer = 0 To nBins - 1
            w.Put(pos + 3 + nPad + i * 2, 2, CLng(s(2 + i)))
        Next
    End Sub

    ''' <summary>
    ''' The 19 file flag bytes (result, image, reflect, crack, trans, rear, side images, 12
    ''' carton images): bit 0 for the whole sample and bits 1 to 3 for its runs, where /G asked
    ''' for that image.
    ''' </summary>
    Sub PutFlags(w As Rec, pos As Integer)
        For i As Integer = 0 To 18
            Dim nBit As Integer = If(i < 7, {0, 0, 1, 4, 2, 8, 16}(i), 32)
            If nBit = 0 OrElse (Gazou And nBit) <> 0 Then w.B(pos + i) = CByte(1 Or ((1 << Runs) - 1) << 1)
        Next
    End Sub

    ''' <summary>
    ''' A file of the LAN side by its URL path, or Nothing when there is none.
    ''' </summary>
    Shared Function File(path As String) As Byte()
        Dim list As List(Of Sample)
        SyncLock All
            list = All.ToList()
        End SyncLock
        If path.EndsWith("/ascending.bin") Then
            Dim w As New Rec(list.Count * 2 + 2, False)
            For Each s As Sample In list
                w.Put(s.No * 2 - 2, 2, s.No)
            Next
            Return w.B
        End If
        If path.EndsWith("/results/records") Then
            Return System.Text.Encoding.ASCII.GetBytes(String.Concat(list.Where(Function(s) s.Unit = 1).Select(Function(s) s.Name & vbLf)))
        End If
        If path.Contains("/results/") Then
            Dim s = list.FirstOrDefault(Function(x) x.Unit = 1 AndAlso path.EndsWith("/" & x.Name))
            Return If(s Is Nothing, Nothing, KomeKantei.Record(s))
        End If
        Dim m As Match = Regex.Match(path, "/database/(\d{5})/([^/]+)$")
        If Not m.Success Then Return Nothing
        Dim n As Integer = CInt(m.Groups(1).Value)
        If n < 1 OrElse n > list.Count Then Return Nothing
        Dim name As String = m.Groups(2).Value
        If name = "logfeat.bin" Then Return list(n - 1).LogFeat()
        If Regex.IsMatch(name, "^image\d?\.bin$") Then Return list(n - 1).Image(False)
        If name.EndsWith(".jpg") Then Return list(n - 1).Image(True)
        Return Nothing
    End Function

    ''' <summary>The result record's file name on the appraisal unit, holding its UUID.</summary>
    Function Name() As String
        Return "{" & New Guid(No, 0, 0, 0, 0, 0, 0, 0, 0, 0, CByte(Kind)).ToString() & "}"
    End Function

    ''' <summary>
    ''' Grain count, then nine blocks of 12000 bytes (whiteness, length, width, thickness, areas,
    ''' volume, aspect, class), grain i's 16-bit value at offset i * 2 of each block.
    ''' </summary>
    Function LogFeat() As Byte()
        Dim w As New Rec(9 * 12000, False)
        w.Put(0, 2, Grains)
        For f As Integer = 0 To 8
            For i As Integer = 1 To Grains
                w.Put(f * 12000 + i * 2, 2, CLng(Feat(f)(i - 1) * Scale(f)))
            Next
        Next
        Return w.B
    End Function

    ''' <summary>
    ''' The grain picture: up to 50 grains as ellipses, one 50 x 75 tile each, 10 tiles a row (a
    ''' JPEG); or its imageN.bin: grain count, tile width, then one 16-bit height per tile.
    ''' </summary>
    Function Image(bJpeg As Boolean) As Byte()
        Dim n As Integer = Math.Min(Grains, 50)
        Dim rows As Integer = (n + 9) \ 10
        Dim w As New Rec(4 + rows * 20, False)
        w.Put(0, 2, n)
        w.Put(2, 2, 50)
        Using bm As New Bitmap(500, rows * 75), g As Graphics = Graphics.FromImage(bm)
            g.Clear(Color.Black)
            For i As Integer = 0 To n - 1
                Dim h As Integer = CInt(Feat(1)(i) * 12)
                Dim c As Integer = CInt(Math.Min(255, Feat(0)(i) * 5))
                g.FillEllipse(New SolidBrush(Color.FromArgb(c, c * 9 \ 10, c * 7 \ 10)), (i Mod 10) * 50 + 25 - CInt(Feat(2)(i) * 6), (i \ 10) * 75 + 2, CInt(Feat(2)(i) * 12), h)
                w.Put(4 + i * 2, 2, h + 4)
            Next
            If Not bJpeg Then Return w.B
            Using ms As New MemoryStream
                bm.Save(ms, Imaging.ImageFormat.Jpeg)
                Return ms.ToArray()
            End Using
        End Using
    End Function

End Class

''' <summary>
''' A record being built: values written big- or little-endian at absolute offsets.
''' </summary>
Public Class Rec
    Public B() As Byte
    Public BigEndian As Boolean

    Sub New(nSize As Integer, bBigEndian As Boolean)
        ReDim B(nSize - 1)
        BigEndian = bBigEndian
    End Sub

    Sub Put(pos As Integer, nSize As Integer, v As Long)
        For i As Integer = 0 To nSize - 1
            B(If(BigEndian, pos + nSize - 1 - i, pos + i)) = CByte((v >> (8 * i)) And &HFF)
        Next
    End Sub

    Sub PutAll(pos As Integer, nSize As Integer, v As IEnumerable(Of Integer))
        For Each x As Integer In v
            Put(pos, nSize, x)
            pos += nSize
        Next
    End Sub
End Class
