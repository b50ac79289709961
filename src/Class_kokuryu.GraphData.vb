' Computes the histogram and summary statistics behind the length, width, thickness and whiteness
' graphs of one sample, and writes them into the per-sample graph tables; a small byte-to-Int16
' helper sits alongside. GetGraphData reads the measured grains from a detail Access file found
' through GetDatailPath. It then reads the bin layout from the distribution tables over the class
' connection that m_nBeishu selects (mCn4, mCn2 or mCn6). It counts each grain into bins, derives
' the mean and sample standard deviation, and updates the 整粒 tables inside one transaction on that
' same connection. m_nSoftNo, m_nSampleNo and m_nBeishu are shared class state that must be set
' before the call, and failures are reported through setMessage with a False result.
#Region "インポート"
Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Runtime.InteropServices
Imports System.Math
Imports S001.My.Resources

#End Region

Partial Public Class Class_kokuryu

    '''-------------------------------------------------------------------------------
    '''<summary>
    '''    グラフデータを取得します。</summary>
    '''<returns>
    '''    取得成功：true、失敗：false</returns>
    '''-------------------------------------------------------------------------------
    Function GetGraphData() As Boolean
        ' mCn1 is opened and closed here for the detail file only; mRs1 holds the grains and mRs3
        ' the bin layout, and both stay open to the end because the statistics and UPDATE steps
        ' still read them.
        Dim mCn1 As ADODB.Connection = New ADODB.Connection
        Dim mRs1 As ADODB.Recordset = New ADODB.Recordset
        Dim mRs3 As ADODB.Recordset = New ADODB.Recordset

        Dim strConn As String = ""
        Dim strSQL As String = ""
        Dim strTable As String = ""
        Dim strTableW As String = ""
        Dim strTableT As String = ""
        Dim strTableD As String = ""
        Dim i As Integer
        Dim lCount1 As Integer
        ' Bin counters indexed by bin number from 1 up to the layout's count, so a layout can use
        ' at most 60 bins and index 0 is never written; nCnt holds width, nCntL length, nCntT
        ' thickness and nCntD whiteness.
        Dim nCnt(60) As Integer
        Dim nCntL(60) As Integer
        Dim nCntD(60) As Integer
        Dim nCntT(60) As Integer
        Dim fSumL As Single
        Dim fSumW As Single
        Dim fSumD As Single
        Dim fSumT As Single
        Dim fAvgL As Single
        Dim fAvgW As Single
        Dim fAvgD As Single
        Dim fAvgT As Single
        Dim fStdL As Single
        Dim fStdW As Single
        Dim fStdD As Single
        Dim fStdT As Single

        fSumL = 0
        fSumW = 0
        fSumT = 0
        fSumD = 0
        fAvgL = 0
        fAvgW = 0
        fAvgT = 0
        fAvgD = 0
        fStdL = 0
        fStdW = 0
        fStdT = 0
        fStdD = 0

        ' The detail database folder depends on the soft and sample numbers; the file name is
        ' appended below.
        strConn = GetDatailPath(m_nSoftNo, m_nSampleNo)

        'データ検索用SQL作成
        Select Case m_nBeishu
            ' m_nBeishu picks the detail file, its table and the accepted Hanbetsu codes (0–3, 0–2
            ' or 0–5); any other value returns False before anything is opened.
            Case 1
                strConn += "\BDetail.mdb"
                strTable = "BDetail"
                strSQL = "SELECT Length, Width, Thick, Hakudo FROM BDetail WHERE Hanbetsu=0 OR Hanbetsu=1 OR Hanbetsu=2 OR Hanbetsu=3"
            Case 2
                strConn += "\WDetail.mdb"
                strTable = "WDetail"
                strSQL = "SELECT Length, Width, Thick, Hakudo FROM WDetail WHERE Hanbetsu=0 OR Hanbetsu=1 OR Hanbetsu=2"
            Case 3
                strConn += "\JDetail.mdb"
                strTable = "JDetail"
                strSQL = "SELECT Length, Width, Thick, Hakudo FROM JDetail WHERE Hanbetsu=0 OR Hanbetsu=1 OR Hanbetsu=2 OR Hanbetsu=3 OR Hanbetsu=4 OR Hanbetsu=5"
            Case Else
                Return (False)
        End Select

        Try

            ' The detail file is an Access database opened through the ACE OLE DB provider.
            mCn1.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & strConn & ";"
            mCn1.Open()

            'DBオープン
            mRs1.Open(strSQL, mCn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            ' A static cursor makes RecordCount known up front; it bounds both passes over the
            ' rows and is the divisor for every mean, so an empty result must stop here.
            If mRs1.RecordCount = 0 Then
                mRs1.Close()
                mCn1.Close()
                Return (False)
            End If

            'グラフ情報取得
            Select Case m_nBeishu
                Case 1
                    ' The four distribution tables are joined on soft and sample number; only the
                    ' first row of the result is read, so its layout columns decide the bins for
                    ' all four measures.
                    strTable = " FROM TDB_長さ分布 A1, TDB_幅分布 A2, TDB_厚み分布 A3, TDB_白度分布 A4 "
                Case 2
                    strTable = " FROM TDW_長さ分布 A1, TDW_幅分布 A2, TDW_厚み分布 A3, TDW_白度分布 A4 "
                Case 3
                    strTable = " FROM TDJ_長さ分布 A1, TDJ_幅分布 A2, TDJ_厚み分布 A3, TDJ_白度分布 A4 "
            End Select

            strSQL = "SELECT 長さ開始点,長さ幅,長さ個数,長さ平均値,長さ標準偏差 "
            strSQL += ",幅開始点,幅幅,幅個数,幅平均値,幅標準偏差 "
            strSQL += ",厚み開始点,厚み幅,厚み個数,厚み平均値,厚み標準偏差 "
            strSQL += ",白度開始点,白度幅,白度個数,白度平均値,白度標準偏差 "
            strSQL += strTable
            strSQL += " WHERE A1.ソフトNo = " & m_nSoftNo
            strSQL += " AND A1.サンプルNo = " & m_nSampleNo
            strSQL += " AND A1.ソフトNo = A2.ソフトNo "
            strSQL += " AND A1.サンプルNo = A2.サンプルNo "
            strSQL += " AND A1.ソフトNo = A3.ソフトNo "
            strSQL += " AND A1.サンプルNo = A3.サンプルNo "
            strSQL += " AND A1.ソフトNo = A4.ソフトNo "
            strSQL += " AND A1.サンプルNo = A4.サンプルNo "

            Select Case m_nBeishu
                Case 1
                    ' The layout comes from a class connection chosen by m_nBeishu, not from mCn1;
                    ' this method neither opens nor closes mCn4, mCn2 or mCn6, so they must
                    ' already be open, and the same connection later receives the updates.
                    mRs3.Open(strSQL, mCn4, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                Case 2
                    mRs3.Open(strSQL, mCn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                Case 3
                    mRs3.Open(strSQL, mCn6, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            End Select

            If mRs3.RecordCount = 0 Then
                mRs3.Close()
                mRs1.Close()
                mCn1.Close()
                Return (False)
            End If

            'データを読み込む
            For i = 0 To mRs1.RecordCount - 1
                ' Bin k below the last takes values up to start + width*(k-1), and the last bin
                ' takes anything above the previous bin's upper edge. Example with start 5, width
                ' 0.5 and 4 bins: 4.8 goes to bin 1, 5.3 to bin 2, 6.0 to bin 3 and 6.2 to bin 4,
                ' so with two or more bins every value is counted once. With a count of 1, only
                ' values above start - width are counted; with 0 or less, none are.
                For lCount1 = 1 To mRs3.Fields("長さ個数").Value
                    If lCount1 = mRs3.Fields("長さ個数").Value Then
                        If mRs1.Fields("Length").Value > (mRs3.Fields("長さ開始点").Value + (mRs3.Fields("長さ幅").Value * (lCount1 - 2))) Then
                            nCntL(lCount1) += 1
                            Exit For
                        End If
                    Else
                        If mRs1.Fields("Length").Value <= (mRs3.Fields("長さ開始点").Value + (mRs3.Fields("長さ幅").Value * (lCount1 - 1))) Then
                            nCntL(lCount1) += 1
                            Exit For
                        End If
                    End If
                Next

                ' Same binning for width, counted into nCnt.
                For lCount1 = 1 To mRs3.Fields("幅個数").Value
                    If lCount1 = mRs3.Fields("幅個数").Value Then
                        If mRs1.Fields("Width").Value > (mRs3.Fields("幅開始点").Value + (mRs3.Fields("幅幅").Value * (lCount1 - 2))) Then
                            nCnt(lCount1) += 1
                            Exit For
                        End If
                    Else
                        If mRs1.Fields("Width").Value <= (mRs3.Fields("幅開始点").Value + (mRs3.Fields("幅幅").Value * (lCount1 - 1))) Then
                            nCnt(lCount1) += 1
                            Exit For
                        End If
                    End If
                Next

                ' Same binning for thickness, counted into nCntT.
                For lCount1 = 1 To mRs3.Fields("厚み個数").Value
                    If lCount1 = mRs3.Fields("厚み個数").Value Then
                        If mRs1.Fields("Thick").Value > (mRs3.Fields("厚み開始点").Value + (mRs3.Fields("厚み幅").Value * (lCount1 - 2))) Then
                            nCntT(lCount1) += 1
                            Exit For
                        End If
                    Else
                        If mRs1.Fields("Thick").Value <= (mRs3.Fields("厚み開始点").Value + (mRs3.Fields("厚み幅").Value * (lCount1 - 1))) Then
                            nCntT(lCount1) += 1
                            Exit For
                        End If
                    End If
                Next

                ' Same binning for whiteness, counted into nCntD.
                For lCount1 = 1 To mRs3.Fields("白度個数").Value
                    If lCount1 = mRs3.Fields("白度個数").Value Then
                        If mRs1.Fields("Hakudo").Value > (mRs3.Fields("白度開始点").Value + (mRs3.Fields("白度幅").Value * (lCount1 - 2))) Then
                            nCntD(lCount1) += 1
                            Exit For
                        End If
                    Else
                        If mRs1.Fields("Hakudo").Value <= (mRs3.Fields("白度開始点").Value + (mRs3.Fields("白度幅").Value * (lCount1 - 1))) Then
                            nCntD(lCount1) += 1
                            Exit For
                        End If
                    End If
                Next

                ' Sums are kept as Single and feed the means after the loop.
                fSumL += mRs1.Fields("Length").Value
                fSumW += mRs1.Fields("Width").Value
                fSumT += mRs1.Fields("Thick").Value
                fSumD += mRs1.Fields("Hakudo").Value
                ' The loop is bounded by RecordCount rather than EOF, so MoveNext is the only
                ' thing advancing the row.
                mRs1.MoveNext()
            Next

        Catch ex As Exception
            setMessage(1, "グラフデータ作成時にエラーが発生しました。")
            ' Each object is closed only if its State carries the open bit, because the error may
            ' occur before mCn1, mRs1 or mRs3 was opened.
            If (mRs3.State And ObjectStateEnum.adStateOpen) <> 0 Then mRs3.Close()
            If (mRs1.State And ObjectStateEnum.adStateOpen) <> 0 Then mRs1.Close()
            If (mCn1.State And ObjectStateEnum.adStateOpen) <> 0 Then mCn1.Close()
            Return False
        End Try

        '-----------------------------------------------------------------------------------------------------------
        '平均を出します
        fAvgL = Convert.ToSingle(Round(CDec(fSumL / mRs1.RecordCount), 2, MidpointRounding.AwayFromZero))
        fAvgW = Convert.ToSingle(Round(CDec(fSumW / mRs1.RecordCount), 2, MidpointRounding.AwayFromZero))
        fAvgT = Convert.ToSingle(Round(CDec(fSumT / mRs1.RecordCount), 2, MidpointRounding.AwayFromZero))
        fAvgD = Convert.ToSingle(Round(CDec(fSumD / mRs1.RecordCount), 2, MidpointRounding.AwayFromZero))


        '標準偏差計算
        mRs1.MoveFirst()
        For i = 0 To mRs1.RecordCount - 1

            fStdL += Pow(mRs1.Fields("Length").Value - fAvgL, 2)
            fStdW += Pow(mRs1.Fields("Width").Value - fAvgW, 2)
            fStdT += Pow(mRs1.Fields("Thick").Value - fAvgT, 2)
            fStdD += Pow(mRs1.Fields("Hakudo").Value - fAvgD, 2)
            mRs1.MoveNext()

        Next

        ' Sample standard deviation divides by n - 1, so a single grain gets 0 instead of a
        ' division by zero. Example: lengths 2 and 4 give mean 3 and a squared sum of 2; 2 / 1 =
        ' 2, whose square root 1.414 is stored as 1.41.
        If mRs1.RecordCount <= 1 Then
            fStdL = 0
            fStdW = 0
            fStdT = 0
            fStdD = 0
        Else
            fStdL = Convert.ToSingle(Round(CDec(Sqrt(fStdL / (mRs1.RecordCount - 1))), 2, MidpointRounding.AwayFromZero))
            fStdW = Convert.ToSingle(Round(CDec(Sqrt(fStdW / (mRs1.RecordCount - 1))), 2, MidpointRounding.AwayFromZero))
            fStdT = Convert.ToSingle(Round(CDec(Sqrt(fStdT / (mRs1.RecordCount - 1))), 2, MidpointRounding.AwayFromZero))
            fStdD = Convert.ToSingle(Round(CDec(Sqrt(fStdD / (mRs1.RecordCount - 1))), 2, MidpointRounding.AwayFromZero))
        End If

        '-----------------------------------------------------------------------------------------------------------

        Select Case m_nBeishu
            '-----------------------------------------------------------------------------------------------------------
            '整粒分布のグラフ情報テーブル名を設定する
            Case 1
                ' Picks the 整粒 table names for the chosen type and starts a transaction on the
                ' connection that served mRs3, so the four UPDATEs below commit or roll back
                ' together; the earlier Case Else already returned False for any other m_nBeishu.
                strTable = " TDB_整粒長さ分布 "
                strTableW = " TDB_整粒幅分布 "
                strTableT = " TDB_整粒厚み分布 "
                strTableD = " TDB_整粒白度分布 "
                mCn4.BeginTrans()
            Case 2
                strTable = " TDW_整粒長さ分布 "
                strTableW = " TDW_整粒幅分布 "
                strTableT = " TDW_整粒厚み分布 "
                strTableD = " TDW_整粒白度分布 "
                mCn2.BeginTrans()
            Case 3
                strTable = " TDJ_整粒長さ分布 "
                strTableW = " TDJ_整粒幅分布 "
                strTableT = " TDJ_整粒厚み分布 "
                strTableD = " TDJ_整粒白度分布 "
                mCn6.BeginTrans()
        End Select

        Try


            '長さグラフ生成用データ更新
            strSQL = "UPDATE " & strTable & "SET "
            ' The table names carry their own trailing space before SET. Start, width and count
            ' are copied from the layout row, so the stored graph describes the same bins the
            ' counts were made with.
            strSQL += " 長さ開始点 = " & CStr(mRs3.Fields("長さ開始点").Value)
            strSQL += " ,長さ幅 = " & CStr(mRs3.Fields("長さ幅").Value)
            strSQL += " ,長さ個数 = " & CStr(mRs3.Fields("長さ個数").Value)
            ' The Single mean and deviation are concatenated into the SQL text in their default
            ' string form.
            strSQL += " ,長さ平均値 = " & fAvgL
            strSQL += " ,長さ標準偏差 = " & fStdL

            ' One column per bin, 長さ1 to 長さN, where N is the layout count; if the table lacks any
            ' of those columns, the UPDATE fails and all four tables roll back.
            For i = 1 To mRs3.Fields("長さ個数").Value

                strSQL += " ,長さ" & i & " = " & nCntL(i)

            Next

            ' Only this soft and sample's row is updated; an UPDATE that matches no row changes
            ' nothing.
            strSQL += " WHERE ソフトNo = " & m_nSoftNo
            strSQL += " AND サンプルNo = " & m_nSampleNo

            Select Case m_nBeishu
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 3
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select
            '-----------------------------------------------------------------------------------------------------------


            '幅グラフ生成用データ更新
            strSQL = "UPDATE " & strTableW & "SET "
            ' Width follows the same pattern, writing the nCnt counters.
            strSQL += " 幅開始点 = " & CStr(mRs3.Fields("幅開始点").Value)
            strSQL += " ,幅幅 = " & CStr(mRs3.Fields("幅幅").Value)
            strSQL += " ,幅個数 = " & CStr(mRs3.Fields("幅個数").Value)
            strSQL += " ,幅平均値 = " & fAvgW
            strSQL += " ,幅標準偏差 = " & fStdW

            For i = 1 To mRs3.Fields("幅個数").Value

                strSQL += " ,幅" & i & " = " & nCnt(i)

            Next

            strSQL += " WHERE ソフトNo = " & m_nSoftNo
            strSQL += " AND サンプルNo = " & m_nSampleNo

            Select Case m_nBeishu
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 3
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select
            '-----------------------------------------------------------------------------------------------------------


            '厚みグラフ生成用データ更新
            strSQL = "UPDATE " & strTableT & "SET "
            ' Thickness follows the same pattern, writing nCntT.
            strSQL += " 厚み開始点 = " & CStr(mRs3.Fields("厚み開始点").Value)
            strSQL += " ,厚み幅 = " & CStr(mRs3.Fields("厚み幅").Value)
            strSQL += " ,厚み個数 = " & CStr(mRs3.Fields("厚み個数").Value)
            strSQL += " ,厚み平均値 = " & fAvgT
            strSQL += " ,厚み標準偏差 = " & fStdT

            For i = 1 To mRs3.Fields("厚み個数").Value

                strSQL += " ,厚み" & i & " = " & nCntT(i)

            Next

            strSQL += " WHERE ソフトNo = " & m_nSoftNo
            strSQL += " AND サンプルNo = " & m_nSampleNo

            Select Case m_nBeishu
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 2
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                Case 3
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
            End Select
            '-----------------------------------------------------------------------------------------------------------

            '白度グラフ生成用データ更新
            strSQL = "UPDATE " & strTableD & "SET "
            ' Whiteness follows the same pattern, writing nCntD.
            strSQL += " 白度開始点 = " & CStr(mRs3.Fields("白度開始点").Value)
            strSQL += " ,白度幅 = " & CStr(mRs3.Fields("白度幅").Value)
            strSQL += " ,白度個数 = " & CStr(mRs3.Fields("白度個数").Value)
            strSQL += " ,白度平均値 = " & fAvgD
            strSQL += " ,白度標準偏差 = " & fStdD

            For i = 1 To mRs3.Fields("白度個数").Value

                strSQL += " ,白度" & i & " = " & nCntD(i)

            Next

            strSQL += " WHERE ソフトNo = " & m_nSoftNo
            strSQL += " AND サンプルNo = " & m_nSampleNo

            Select Case m_nBeishu
                Case 1
                    mCn4.Execute(strSQL, , CommandTypeEnum.adCmdText)
                    ' Commit comes only after the fourth UPDATE, so a failure in any of them
                    ' leaves all four tables unchanged.
                    mCn4.CommitTrans()
                Case 2
                    mCn2.Execute(strSQL, , CommandTypeEnum.adCmdText)
                    mCn2.CommitTrans()
                Case 3
                    mCn6.Execute(strSQL, , CommandTypeEnum.adCmdText)
                    mCn6.CommitTrans()
            End Select
            '-----------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            ' The rollback undoes any UPDATEs already executed. mRs1, mRs3 and mCn1 are all open
            ' at this point and are closed before returning False.
            setMessage(1, ex.Message & " グラフデータ作成時にエラーが発生しました。")
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            Select Case m_nBeishu
                '-----------------------------------------------------------------------------------------------------------
                'ロールバック
                Case 1
                    mCn4.RollbackTrans()
                Case 2
                    mCn2.RollbackTrans()
                Case 3
                    mCn6.RollbackTrans()
            End Select
            mRs1.Close()
            mRs3.Close()
            mCn1.Close()
            Return False
        End Try

        'DBクローズ
        mRs1.Close()
        mRs3.Close()
        mCn1.Close()

        Return True

    End Function



    ''' <summary>
    ''' Reads a signed 16-bit value from the two bytes at nStartPos, so nStartPos + 1 must lie
    ''' inside buf. For big-endian input, the bytes are swapped into a scratch buffer before
    ''' BitConverter reads it; otherwise BitConverter reads buf directly in host order. Example:
    ''' bytes 01 02 with bBigEndian True become 02 01 and yield 258.
    ''' </summary>
    Public Function ByteToInt16(ByRef buf As Byte(), ByVal nStartPos As Integer, _
                             Optional ByVal bBigEndian As Boolean = False) As Int16

        If bBigEndian = True Then
            Dim bFormatBuf As Byte() = {0, 0, 0}
            bFormatBuf(0) = buf(nStartPos + 1)
            bFormatBuf(1) = buf(nStartPos + 0)
            Return BitConverter.ToInt16(bFormatBuf, 0)
        Else
            'CPUは小端法
            Return BitConverter.ToInt16(buf, nStartPos)
        End If
    End Function


End Class
