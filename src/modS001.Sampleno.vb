' Support routines for the measurement screens. A quicksort orders three parallel arrays by the
' first one. Several functions read and initialise database rows through module-level connections
' (mCn1, mCn2, mCn4, mCn6, mCn8) and shared recordsets, which must be open before these functions
' run. Each sample-number function sets a next-number counter (lngReccntW, lngReccntB, lngReccntJ,
' lngReccntO) for this SOFTNO. Other routines draw a bar chart into a PictureBox bitmap, swap
' GcShapeButton images, and read a save folder from an ini file. The QR-code pair writes and reads
' a selected-button number.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports ADODB

Partial Module modS001

    '---------------------------------------------------------------------
    '   変数宣言
    '---------------------------------------------------------------------


    '-----------------------------------------------------------------------------------
    '   クイックソート
    '-----------------------------------------------------------------------------------
    Public Function Call_QuicksSort(ByRef arr As Object, ByRef name As Object, ByRef use As Object, ByVal sStart As Long, ByVal sEnd As Long) As Object
        '----------------------------------------------------------------------------
        '説明
        '   データが入った配列を部分範囲ごとにソートする。
        '
        '変数
        '   arr : データが入った配列（昇順）
        '
        '----------------------------------------------------------------------------
        Dim i1 As Long, i2 As Long
        ' The pivot is the value at the middle index, truncated by Int; for example, sStart=0 and
        ' sEnd=5 give index 2.
        Dim pivot As Object
        Dim work1 As Object, work2 As Object

        i1 = sStart
        i2 = sEnd
        pivot = arr(Int((sStart + sEnd) / 2))

        ' This is a Hoare-style partition. Both scans stop on values equal to the pivot, so the
        ' pivot itself bounds them and neither index leaves sStart..sEnd.
        Do
            'pivot以上の値に出くわすまでインクリメント
            Do While arr(i1) < pivot
                i1 = i1 + 1
            Loop
            'pivot以下の値に出くわすまでデクリメント
            Do While pivot < arr(i2)
                i2 = i2 - 1
            Loop

            ' Once the indices meet or cross, everything left of i1 is <= pivot and everything
            ' right of i2 is >= pivot.
            If i1 >= i2 Then Exit Do

            '交換する
            work1 = arr(i1)
            arr(i1) = arr(i2)
            arr(i2) = work1

            ' name and use are swapped at the same indices as arr, so each row's three values stay
            ' together. They must hold at least the indices sStart..sEnd.
            work2 = name(i1)
            name(i1) = name(i2)
            name(i2) = work2

            work2 = use(i1)
            use(i1) = use(i2)
            use(i2) = work2

            i1 = i1 + 1
            i2 = i2 - 1
        Loop

        '未確定範囲の再分割
        If sStart < i1 - 1 Then
            ' The left part is recursed into only if it has two or more elements. Likewise for the
            ' right part below.
            Call_QuicksSort(arr, name, use, sStart, i1 - 1)
        End If

        If i2 + 1 < sEnd Then
            Call_QuicksSort(arr, name, use, i2 + 1, sEnd)
        End If

        ' The return value is always 1. The real result is arr, name and use reordered in place,
        ' ascending by arr.
        Call_QuicksSort = 1
    End Function


    Public Function getSokutei() As Short
        On Error GoTo Err_Renamed
        Dim strNo As String
        Dim strKoumoku As String

        Dim iLevelMAX As Short
        Dim i As Short
        Dim strSQL As String

        ' mRs1 is shared, so any earlier open state is closed before reopening.
        If mRs1.State = ADODB.ObjectStateEnum.adStateOpen Then
            mRs1.Close()
        End If

        ' There are 27 levels. SokuteiData is filled at indices 1..27, and index 0 is left unset.
        iLevelMAX = 27
        strSQL = ""
        strSQL = "SELECT * "
        strSQL = strSQL & " FROM 測定履歴 "
        strSQL = strSQL & " WHERE 測定履歴.ID = 1 "
        ' Cursor type 3 is adOpenStatic, which gives a usable RecordCount; lock -1 is unspecified.
        mRs1.Open(strSQL, mCn1, 3, -1)
        If mRs1.RecordCount = 0 Then
            '最大設定レベルを取得できない
            getSokutei = 3
        Else
            ' ReDim without Preserve clears any previous data. Columns 幅1..幅27 and 項目1..項目27 are
            ' then read from the first record only.
            ReDim SokuteiData(iLevelMAX)
            For i = 1 To iLevelMAX
                strNo = "幅" & i
                SokuteiData(i).Haba = mRs1.Fields(strNo).Value

                strKoumoku = "項目" & i
                SokuteiData(i).Koumoku = mRs1.Fields(strKoumoku).Value
            Next
        End If
' Success and error both pass through here so mRs1 is closed. The result is 0 on success (the
' default), 3 when there is no row, and 1 on any error.
Exit_Renamed:
        '全てのレコードを閉じる
        If mRs1.State = ADODB.ObjectStateEnum.adStateOpen Then mRs1.Close()
        Exit Function
Err_Renamed:
        getSokutei = 1
        GoTo Exit_Renamed
    End Function

    'TDW_サンプル番号テーブルを検索し、初期化
    Public Function getSamplenoW() As Short
        On Error GoTo Err_Renamed
        Dim strSQL As String

        If mRs10.State = ADODB.ObjectStateEnum.adStateOpen Then
            mRs10.Close()
        End If
        ' The counter is reset first, so it remains 0 if the query fails.
        lngReccntW = 0

        strSQL = ""
        strSQL = "SELECT * "
        strSQL = strSQL & " FROM TDW_サンプル番号 "
        strSQL = strSQL & " WHERE TDW_サンプル番号.ソフトNo = " & SOFTNO & " "
        mRs10.Open(strSQL, mCn2, 3, -1)
        ' If no row exists for this SOFTNO, one is inserted with サンプルNo 0 and the counter becomes
        ' 1. Otherwise the counter is the stored number plus 1; for example, 41 gives 42. The
        ' counter is not written back here.
        If mRs10.RecordCount = 0 Then
            strSQL = ""
            strSQL = strSQL & "INSERT INTO TDW_サンプル番号"
            strSQL = strSQL & "( "
            strSQL = strSQL & "ソフトNo "
            strSQL = strSQL & ",サンプルNo "
            strSQL = strSQL & ") VALUES ("
            strSQL = strSQL & SOFTNO & ","
            strSQL = strSQL & lngReccntW & " )"
            mCn2.Execute(strSQL, , 1)

            lngReccntW = lngReccntW + 1
        Else
            ' Only the first matching record is used.
            lngReccntW = CLng(mRs10.Fields("サンプルNo").Value) + 1
        End If

' The function returns 0 on success (default) and 1 after any error, always closing mRs10.
Exit_Renamed:
        If mRs10.State = ADODB.ObjectStateEnum.adStateOpen Then mRs10.Close()
        Exit Function
Err_Renamed:
        getSamplenoW = 1
        GoTo Exit_Renamed
    End Function


    'TDB_サンプル番号テーブルを検索し、初期化
    Public Function getSamplenoB() As Short
        On Error GoTo Err_Renamed
        Dim strSQL As String

        If mRs11.State = ADODB.ObjectStateEnum.adStateOpen Then
            mRs11.Close()
        End If
        ' This follows the same pattern as getSamplenoW, using mRs11 and mCn4.
        lngReccntB = 0

        strSQL = ""
        strSQL = "SELECT * "
        strSQL = strSQL & " FROM TDB_サンプル番号 "
        strSQL = strSQL & " WHERE TDB_サンプル番号.ソフトNo = " & SOFTNO & " "
        mRs11.Open(strSQL, mCn4, 3, -1)
        If mRs11.RecordCount = 0 Then
            strSQL = ""
            strSQL = strSQL & "INSERT INTO TDB_サンプル番号"
            strSQL = strSQL & "( "
            strSQL = strSQL & "ソフトNo "
            strSQL = strSQL & ",サンプルNo "
            strSQL = strSQL & ") VALUES ("
            strSQL = strSQL & SOFTNO & ","
            strSQL = strSQL & lngReccntB & " )"
            mCn4.Execute(strSQL, , 1)

            lngReccntB = lngReccntB + 1
        Else
            ' The next number is stored サンプルNo + 1, taken from the first matching row.
            lngReccntB = CLng(mRs11.Fields("サンプルNo").Value) + 1
        End If

Exit_Renamed:
        If mRs11.State = ADODB.ObjectStateEnum.adStateOpen Then mRs11.Close()
        Exit Function
Err_Renamed:
        getSamplenoB = 1
        GoTo Exit_Renamed
    End Function

    'TDJ_サンプル番号テーブルを検索し、初期化
    Public Function getSamplenoJ() As Short
        On Error GoTo Err_Renamed
        Dim strSQL As String

        If mRsJ22.State = ADODB.ObjectStateEnum.adStateOpen Then
            mRsJ22.Close()
        End If
        ' This follows the same pattern, using mRsJ22 and mCn6.
        lngReccntJ = 0

        strSQL = ""
        strSQL = "SELECT * "
        strSQL = strSQL & " FROM TDJ_サンプル番号 "
        strSQL = strSQL & " WHERE TDJ_サンプル番号.ソフトNo = " & SOFTNO & " "
        mRsJ22.Open(strSQL, mCn6, 3, -1)
        If mRsJ22.RecordCount = 0 Then
            strSQL = ""
            strSQL = strSQL & "INSERT INTO TDJ_サンプル番号"
            strSQL = strSQL & "( "
            strSQL = strSQL & "ソフトNo "
            strSQL = strSQL & ",サンプルNo "
            strSQL = strSQL & ") VALUES ("
            strSQL = strSQL & SOFTNO & ","
            strSQL = strSQL & lngReccntJ & " )"
            mCn6.Execute(strSQL, , 1)

            lngReccntJ = lngReccntJ + 1
        Else
            ' The next number is stored サンプルNo + 1.
            lngReccntJ = CLng(mRsJ22.Fields("サンプルNo").Value) + 1
        End If

Exit_Renamed:
        If mRsJ22.State = ADODB.ObjectStateEnum.adStateOpen Then mRsJ22.Close()
        Exit Function
Err_Renamed:
        getSamplenoJ = 1
        GoTo Exit_Renamed
    End Function

    'TDO_サンプル番号テーブルを検索し、初期化
    Public Function getSamplenoO() As Short
        Dim strSQL As String

        ' This has the same logic as the other three, but with Try/Catch, so each path closes
        ' mRs211 itself.
        Try
            If mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs211.Close()
            End If
            lngReccntO = 0

            strSQL = ""
            strSQL = "SELECT * "
            strSQL = strSQL & " FROM TDO_サンプル番号 "
            strSQL = strSQL & " WHERE TDO_サンプル番号.ソフトNo = " & SOFTNO & " "
            mRs211.Open(strSQL, mCn8, 3, -1)

            If mRs211.RecordCount = 0 Then
                strSQL = ""
                strSQL = strSQL & "INSERT INTO TDO_サンプル番号"
                strSQL = strSQL & "( "
                strSQL = strSQL & "ソフトNo "
                strSQL = strSQL & ",サンプルNo "
                strSQL = strSQL & ") VALUES ("
                strSQL = strSQL & SOFTNO & ","
                strSQL = strSQL & lngReccntO & " )"
                mCn8.Execute(strSQL, , 1)

                lngReccntO = lngReccntO + 1
                ' In the insert path the recordset is closed and 0 is returned early, with the
                ' counter at 1.
                mRs211.Close()
                getSamplenoO = 0
                Exit Function
            Else
                lngReccntO = CLng(mRs211.Fields("サンプルNo").Value) + 1
            End If

            mRs211.Close()
            getSamplenoO = 0

        Catch ex As Exception
            ' On any exception the recordset is closed if still open, and 1 is returned. The
            ' counter keeps whatever value it had reached.
            If mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                mRs211.Close()
            End If

            getSamplenoO = 1
        End Try

    End Function

    ''' <summary>　ビットマップイメージにグラフを描画</summary>
    ''' <param name="pb">描画するピクチャボックス</param>
    ''' <param name="cd">表示するデータの２次元配列</param>
    ''' <param name="max_fixed">最大値を固定する場合は明示する</param>
    ''' <remarks>cd(0,?)に表示したい値をセットする
    ''' cd(1,?)に表示したいテキストをセットする
    ''' cd(2,0)が0のときテキストを"0.0"、それ以外は"00"の書式で表示する
    ''' </remarks>
    Public Sub DrawBarChart(ByVal pb As PictureBox, ByVal cd As Double(,), Optional ByVal max_fixed As Double = 0)
        ' Any exception is only written to the console, and the chart may then be partly drawn.
        Try

            Dim sf As New StringFormat
            ' The new bitmap is installed before the old image is disposed, so the box never shows
            ' a disposed image.
            Dim bitmap As Image = New Bitmap(pb.Width, pb.Height)
            Dim oldImage As Image = pb.Image
            pb.Image = bitmap
            If oldImage IsNot Nothing Then oldImage.Dispose()
            Dim g As Graphics = Graphics.FromImage(pb.Image)
            sf.LineAlignment = StringAlignment.Near
            sf.Alignment = StringAlignment.Center
            Dim ls As Integer = 15
            Dim CharSet As Integer = frmMainSokutei.Font.GdiCharSet
            Dim font As New Font("ＭＳ Ｐゴシック", ls, FontStyle.Regular, GraphicsUnit.Pixel, CharSet, False)
            Dim font2 As New Font("ＭＳ Ｐゴシック", ls, FontStyle.Bold, GraphicsUnit.Pixel, CharSet, False)
            Dim xMAX As Double
            Dim i As Double

            g.Clear(Color.White)
            ' The origin is moved to (40,210). The x axis is y=0, and bars grow upward into
            ' negative y, up to 200 pixels.
            g.TranslateTransform(40, 210)
            '最大値を求める
            Dim RangeMax As Integer = UBound(cd, 2) - 1

            ' With no fixed maximum, xMAX is the largest bar value. Because it starts at 0,
            ' negative values never raise it.
            If max_fixed = 0 Then
                '最大値がセットされていないとき
                For i = 0 To RangeMax
                    If xMAX < cd(0, i) Then xMAX = cd(0, i)
                Next
            Else
                '最大値がセットされているとき
                xMAX = max_fixed
            End If

            'グリッド用ペン
            Dim penGrid As New Pen(Color.Black)
            penGrid.Width = 1
            penGrid.DashStyle = Drawing2D.DashStyle.Dash

            '縦軸グリッドの単位
            Dim TML As Double = 1
            ' The grid step grows with the maximum; for example, xMAX=45 gives step 10 and labels
            ' 0, 10, 20, 30, 40.
            If xMAX > 10 Then TML = 2
            If xMAX > 30 Then TML = 10
            If xMAX > 60 Then TML = 20
            If xMAX > 300 Then TML = 100
            If xMAX > 600 Then TML = 200
            If xMAX > 3000 Then TML = 2000
            If xMAX > 30000 Then TML = 20000

            Dim GY As Single    '縦軸の１単位あたりのピクセル数
            If xMAX = 0 Then
                GY = 0
            Else
                ' GY is pixels per unit, mapping xMAX to 200 pixels; for example, 45 gives about
                ' 4.44. A zero maximum gives 0 to avoid division by zero.
                GY = 200 / xMAX
            End If

            Dim X As Single   '横軸座標(ピクセル数)
            Dim Y As Single   '縦軸座標(ピクセル数)

            '縦軸グリッドの数値
            For i = 0 To xMAX Step TML
                ' The label is shifted left by half the font size per character and centred
                ' vertically on its grid height.
                X = -8 - ls / 2 * CStr(i).Length
                Y = -(GY * i + ls / 2)

                '縦軸の数値を描画
                g.DrawString(CStr(i), font, Brushes.Black, X, Y)
                'グリッド線を描画
                If i <> 0 Then Y = -(GY * i)

                ' Dashed grid lines are drawn only strictly between 0 and xMAX, leaving the axis
                ' and the top unlined.
                If i > 0 And i < xMAX Then g.DrawLine(penGrid, New Point(0, Y), New Point(570, Y))

            Next

            'グラフ描画用のペン
            penGrid.Width = 1
            penGrid.DashStyle = Drawing2D.DashStyle.Solid

            '棒グラフとテキストを描画
            For i = 0 To RangeMax
                Dim str As String
                ' One format applies to all labels, chosen by cd(2,0). A value of 0 gives "0.0"
                ' (2.5 becomes "2.5"); anything else gives "00" (7 becomes "07").
                If cd(2, 0) = 0 Then
                    str = Format(cd(1, i), "0.0")
                Else
                    str = Format(cd(1, i), "00")
                End If
                Dim DAT As Single
                ' Each bar gets a slot 550/(RangeMax+1) wide, starting 10 pixels in. n1 is pulled
                ' left by 150/RangeMax to leave a gap. For example, with RangeMax=9 the slot is 55
                ' and bar 0 spans about 10 to 48.
                Dim n0 As Integer = 10 + 550 / (RangeMax + 1) * i
                Dim n1 As Integer = 10 + 550 / (RangeMax + 1) * (i + 1) - 150 / RangeMax

                ' Zero values draw no bar, but their label is still drawn.
                If cd(0, i) <> 0 Then
                    If xMAX = 0 Then
                        DAT = 0
                    Else
                        DAT = (cd(0, i) / xMAX)
                    End If
                    ' The bar height b is 200 × value / xMAX, so the rectangle runs from -b up to
                    ' the axis. For example, value 30 with xMAX 60 gives 100 pixels.
                    X = n0 : Y = 0 : Dim XX As Integer = n1 : Dim YY As Single = 1000 * DAT : Dim A As Integer = n1 - n0 : Dim b As Single = 200 * DAT
                    g.FillRectangle(Brushes.Red, X, -b, A, b)
                    g.DrawRectangle(penGrid, X, -b, A, b)
                End If

                'テキスト部分
                If i Mod 2 = 0 Then
                    '１つ置き，０を起点に上部に文字列を描画
                    X = n0 + (n1 - n0) / 2 + 2 : Y = 1
                    g.DrawString(str, font2, Brushes.Black, X, Y, sf)
                Else
                    'そのほかは０下方から下部に表示
                    X = n0 + (n1 - n0) / 2 + 2 : Y = 13
                    g.DrawString(str, font2, Brushes.Blue, X, Y, sf)
                    '表示した文字列から棒に向かって垂直線を下す
                    g.DrawLine(penGrid, New Point(X, 0), New Point(X, Y))
                End If

            Next

            '０座標にＸ軸を描画
            penGrid.Width = 1
            ' The axes are drawn last, so they lie over the bar edges.
            g.DrawLine(penGrid, New Point(0, 0), New Point(570, 0))
            'Y軸を描画
            penGrid.Width = 2
            g.DrawLine(penGrid, New Point(0, 0), New Point(0, -200))

            ' Clean up
            g.Dispose()
            ' Only the Graphics, pen and fonts are disposed here; the bitmap stays owned by the
            ' PictureBox.
            penGrid.Dispose()
            font.Dispose()
            font2.Dispose()


        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' When Tag differs from ChgKbn, the pressed image becomes the image for every non-pressed
    ''' state and the former normal image becomes the pressed image. Tag then records ChgKbn, so
    ''' repeating the call with the same ChgKbn changes nothing.
    ''' </summary>
    Public Sub SSR_ImageChg(ByVal OptionCtl As GrapeCity.Win.Buttons.GcShapeButton, ByVal ChgKbn As Short)
        Dim ChgImage As System.Drawing.Image
        Dim ChkImage As System.Drawing.Image
        With OptionCtl
            ChkImage = .PressedImage
            ChgImage = .NormalImage
            If OptionCtl.Tag <> ChgKbn Then
                .Image = ChkImage
                .DefaultImage = ChkImage
                .NormalImage = ChkImage
                .HoverImage = ChkImage
                .PressedImage = ChgImage
                OptionCtl.Tag = ChgKbn
            End If
        End With
    End Sub

    Public Function fnc_getInifile() As String
        Dim lngRtn As Short
        Dim key As String
        Dim AppName As String
        Dim init As String
        Dim appPath As String

        fnc_getInifile = ""

        '2015.10.07 モジュール変数へのセットを移動
        '---------------------------------------------------------------
        '2013.11.04 アプリケーションの存在するドライブを取得するよう変更
        '---------------------------------------------------------------
        appPath = Windows.Forms.Application.StartupPath
        ' A trailing backslash is ensured so the ini file name can be appended directly.
        If Microsoft.VisualBasic.Right(appPath, 1) <> "\" Then
            appPath = appPath & "\"
        End If
        ' The module-level iniPath is set here as a side effect, for other code to use.
        iniPath = appPath & "alvotec.ini"

        key = "SaveFolder"
        AppName = "Save"
        ' This default is passed to the read and used when the entry is absent.
        init = appPath & "\DATA"
        ' iniファイル読込み
        Dim strReadIni As String

        Dim strbuf As New System.Text.StringBuilder(1024)

        ' A return of 0 counts as failure: a message is shown, App_End is called, and the result
        ' stays "".
        lngRtn = GetPrivateProfileString(key, AppName, init, strbuf, strbuf.Capacity, iniPath)
        If lngRtn = 0 Then
            '読込み失敗時の処理
            Call setMessage(1, "ファイルが存在しません。" & vbCrLf & "米品質管理支援ソフトを終了します。")
            App_End()
        Else
            '読込んだ値の末尾に\を付けて返す
            strReadIni = strbuf.ToString()

            ' A trailing backslash is added if missing; for example, "D:\Save" becomes "D:\Save\".
            If Microsoft.VisualBasic.Right(strReadIni, 1) <> "\" Then
                fnc_getInifile = strReadIni & "\"
            Else
                fnc_getInifile = strReadIni
            End If
        End If
    End Function

    '----------------------------------------------------------------------------------
    '   機能    : QRコードスキャン選択の設定
    '
    '   構文    : setQRコード選択()
    '
    '   機能説明: 選択ボタンをテーブルに更新  
    '----------------------------------------------------------------------------------
    Public Function setQRコード選択(iKomeType As Integer, iButtonNum As Integer) As Boolean

        'VARIABLES
        Dim strSQL As String

        Try
            ' Type 0 writes the TDW table through mCn2 and type 1 writes the TDB table through
            ' mCn4. Any other value writes nothing and still returns True. The same button number
            ' goes to rows with ID 1, 5 and 9.
            If iKomeType = 0 Then
                strSQL = String.Format("UPDATE TDW_QRコード SET 選択ボタン={0} WHERE ID=1", iButtonNum)
                mCn2.Execute(strSQL, , 1)

                strSQL = String.Format("UPDATE TDW_QRコード SET 選択ボタン={0} WHERE ID=5", iButtonNum)
                mCn2.Execute(strSQL, , 1)

                strSQL = String.Format("UPDATE TDW_QRコード SET 選択ボタン={0} WHERE ID=9", iButtonNum)
                mCn2.Execute(strSQL, , 1)
            End If

            If iKomeType = 1 Then
                strSQL = String.Format("UPDATE TDB_QRコード SET 選択ボタン={0} WHERE ID=1", iButtonNum)
                mCn4.Execute(strSQL, , 1)

                strSQL = String.Format("UPDATE TDB_QRコード SET 選択ボタン={0} WHERE ID=5", iButtonNum)
                mCn4.Execute(strSQL, , 1)

                strSQL = String.Format("UPDATE TDB_QRコード SET 選択ボタン={0} WHERE ID=9", iButtonNum)
                mCn4.Execute(strSQL, , 1)
            End If
        Catch ex As Exception
            ' Each UPDATE runs separately, so a failure partway leaves earlier rows changed and
            ' returns False.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setQRコード選択 = False
            Exit Function
        End Try

        setQRコード選択 = True
    End Function

    '----------------------------------------------------------------------------------
    '   機能    : QRコードスキャン選択の取得
    '
    '   構文    : getQRコード選択()
    '
    '   機能説明: 選択ボタンを取得 
    '----------------------------------------------------------------------------------

    Public Function getQRコード選択(iKomeType As Integer, ByRef iButtonNum As Integer) As Boolean

        'VARIABLES
        Dim typRs As ADODB.Recordset = Nothing
        Dim strSQL As String

        Try
            ' Only the row with ID 1 is read. A missing row makes the Fields access throw, so the
            ' function returns False.
            typRs = New ADODB.Recordset

            If iKomeType = 0 Then
                strSQL = "SELECT 選択ボタン FROM TDW_QRコード WHERE ID=1"
                typRs.Open(strSQL, mCn2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                iButtonNum = typRs.Fields("選択ボタン").Value
            End If

            ' For a type other than 0 or 1, iButtonNum is left unchanged and True is returned.
            If iKomeType = 1 Then
                strSQL = "SELECT 選択ボタン FROM TDB_QRコード WHERE ID=1"
                typRs.Open(strSQL, mCn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                iButtonNum = typRs.Fields("選択ボタン").Value
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            getQRコード選択 = False
            Exit Function
        Finally
            ' Finally runs on every path, including the Exit Function in Catch, so the recordset
            ' is always closed if it was opened.
            If typRs IsNot Nothing AndAlso typRs.State = ADODB.ObjectStateEnum.adStateOpen Then typRs.Close()
        End Try

        getQRコード選択 = True
    End Function

End Module
