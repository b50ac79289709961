' Fills the detail grid on frmS0014's vaSpread1_Sheet1 from ADO recordsets, in three variants that
' differ only in table prefix (TDB, TDJ, TDO), recordset pair and hash. Each variant returns early
' when no samples are loaded or KensakusData is empty. Otherwise it lets frmS0014 prepare the
' grid, then walks the main recordset one row at a time. For each row it calls dspMeisai once per
' item in KensakusData(1..103) and records the row's sample and software numbers in
' modS001.DataKeysv. The main recordset and its companion recordset advance together, so row i of
' both refers to the same record.
#Region "Option"

#End Region

Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

#Region "明細表示　決済前"
    ''' <summary>
    ''' Uses mRs7 as the main recordset, with mRs11 as its companion and Hash_B as the hash.
    ''' </summary>
    Public Sub dspMeisai_B()

        Dim i As Long
        Dim j As Long       '決済前チェック用添字
        Dim spMeisai2 As Long

        Dim SPKensaKitiBtype As New CellType.TextCellType

        If modS001.lngSamplesu = 0 Then         '検体情報シート取込なしの場合
            Exit Sub
        End If

        '2011/8/1
        If KensakusData.Length = 0 Then
            Exit Sub
        End If

        ' frmS0014.dspMeisaiB runs first so the grid is set up before rows are written into it.
        Call frmS0014.dspMeisaiB()

        ' データキー配列
        ReDim modS001.DataKeysv(modS001.mRs7.RecordCount + 1)
        ' The ReDim allows for RecordCount plus two slots. For example, 5 records give indexes 0
        ' to 6, but only 0 to 4 are filled by the loop.
        modS001.spMeisaicnt = modS001.mRs7.RecordCount
        For i = 0 To modS001.mRs7.RecordCount - 1
            With frmS0014.vaSpread1_Sheet1

                spMeisai2 = 1
                '2010/09/22　逆ソートがかかっていた対応
                .RowCount = modS001.mRs7.RecordCount
                ' KensakusData is read at indexes 1 to 103, so it needs at least 104 elements.
                ' Index 0 is skipped.
                For j = 1 To 103

                    'データテーブル用
                    Call dspMeisai("TDB", KensakusData(CInt(j)).Koumoku, i, spMeisai2, modS001.mRs7, modS001.mRs11, Hash_B)

                Next

                ' データキー入力
                modS001.DataKeysv(CInt(i)).SAMPLENO = CInt(modFnc.fncNullDataL(modS001.mRs7.Fields("TDB_Main.サンプルNo").Value, "0"))
                ' Each field value is passed to modFnc.fncNullDataL with a fallback of "0", and
                ' the result is converted with CInt.
                modS001.DataKeysv(CInt(i)).SOFTNO = CInt(modFnc.fncNullDataL(modS001.mRs7.Fields("TDB_Main.ソフトNo").Value, "0"))

                ' Both recordsets must move in step. If only one advanced, later rows would pair
                ' the wrong records.
                modS001.mRs7.MoveNext()
                modS001.mRs11.MoveNext()

            End With
        Next

    End Sub

#End Region

#Region "明細表示　尿"
    ''' <summary>
    ''' Same flow as dspMeisai_B, but it uses the TDJ tables, mRs107/mRs111 and Hash_J.
    ''' </summary>
    Public Sub dspMeisai_J()

        Dim i As Long
        Dim j As Long       '決済前チェック用添字
        Dim spMeisai2 As Long

        Dim SPKensaKitiBtype As New CellType.TextCellType

        If modS001.lngSamplesu = 0 Then         '検体情報シート取込なしの場合
            Exit Sub
        End If

        '2011/8/1
        If KensakusData.Length = 0 Then
            Exit Sub
        End If

        Call frmS0014.dspMeisaiJ()

        ' データキー配列
        ReDim modS001.DataKeysv(modS001.mRs107.RecordCount + 1)
        modS001.spMeisaicnt = modS001.mRs107.RecordCount
        For i = 0 To modS001.mRs107.RecordCount - 1

            With frmS0014.vaSpread1_Sheet1
                spMeisai2 = 1
                '2010/09/22　逆ソートがかかっていた対応
                .RowCount = modS001.mRs107.RecordCount
                For j = 1 To 103

                    'データテーブル用
                    Call dspMeisai("TDJ", KensakusData(CInt(j)).Koumoku, i, spMeisai2, modS001.mRs107, modS001.mRs111, Hash_J)

                Next

                ' データキー入力
                modS001.DataKeysv(CInt(i)).SAMPLENO = CInt(modFnc.fncNullDataL(modS001.mRs107.Fields("TDJ_Main.サンプルNo").Value, "0"))
                modS001.DataKeysv(CInt(i)).SOFTNO = CInt(modFnc.fncNullDataL(modS001.mRs107.Fields("TDJ_Main.ソフトNo").Value, "0"))

                modS001.mRs107.MoveNext()
                modS001.mRs111.MoveNext()

            End With
        Next
    End Sub

#End Region

#Region "明細表示　その他"
    ''' <summary>
    ''' Same flow as dspMeisai_B, but it uses the TDO tables, mRs207/mRs211 and Hash_O.
    ''' </summary>
    Public Sub dspMeisai_O()

        Dim i As Long
        Dim j As Long       '決済前チェック用添字
        Dim spMeisai2 As Long

        Dim SPKensaKitiBtype As New CellType.TextCellType

        If modS001.lngSamplesu = 0 Then         '検体情報シート取込なしの場合
            Exit Sub
        End If

        '2011/8/1
        If KensakusData.Length = 0 Then
            Exit Sub
        End If

        Call frmS0014.dspMeisaiO()

        ' データキー配列
        ReDim modS001.DataKeysv(modS001.mRs207.RecordCount + 1)
        modS001.spMeisaicnt = modS001.mRs207.RecordCount
        For i = 0 To modS001.mRs207.RecordCount - 1
            With frmS0014.vaSpread1_Sheet1

                spMeisai2 = 1
                '2010/09/22　逆ソートがかかっていた対応
                .RowCount = modS001.mRs207.RecordCount
                For j = 1 To 103

                    'データテーブル用
                    Call dspMeisai("TDO", KensakusData(CInt(j)).Koumoku, i, spMeisai2, modS001.mRs207, modS001.mRs211, Hash_O)

                Next

                ' データキー入力
                modS001.DataKeysv(CInt(i)).SAMPLENO = CInt(modFnc.fncNullDataL(modS001.mRs207.Fields("TDO_Main.サンプルNo").Value, "0"))
                modS001.DataKeysv(CInt(i)).SOFTNO = CInt(modFnc.fncNullDataL(modS001.mRs207.Fields("TDO_Main.ソフトNo").Value, "0"))

                modS001.mRs207.MoveNext()
                ' Unlike the other two variants, the companion recordset is advanced only when it
                ' is open. A closed mRs211 therefore does not stop the row loop.
                If modS001.mRs211.State = ADODB.ObjectStateEnum.adStateOpen Then
                    modS001.mRs211.MoveNext()
                End If

            End With
        Next

    End Sub

#End Region

End Class
