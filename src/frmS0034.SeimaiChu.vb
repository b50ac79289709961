' Draws one printed page of the polished-rice medium-classification list onto the print event's
' Graphics. It draws the title and page counter, then a header grid with a sample-number column, a
' grain-discriminator column group and a taste-meter column group. A remarks area and horizontal
' row lines follow. Row contents are drawn by 一覧_精米中分類詳細, which receives the index of the checked
' Option3 choice.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports System.Drawing
Imports S001.modTypeDefs
Imports S001.modProcedures


Partial Public Class frmS0034
    Inherits System.Windows.Forms.Form

#Region "一覧 印刷 精米中分類"
    '---------------------------------------------------------------------------------------
    ' プロシージャ名    : 一覧_精米中分類
    ' 機能              : 精米中分類 を作成
    ' 返り値            : なし
    '---------------------------------------------------------------------------------------
    Private Sub 一覧_精米中分類(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myFont As Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim strBuf As String
        Dim G As Graphics
        Dim myPen As Pen
        Dim i As Integer
        Dim strValue1 As String, strValue2 As String
        Dim sngXPos As Integer, sngXPos1 As Integer, sngXPos2 As Integer

        G = e.Graphics
        'ペン（黒）を生成する
        myPen = New Pen(Color.Black)
        'ペンの太さを設定する。 
        myPen.Width = 0.2

        myFont.Dispose()
        myFont = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim sf As New StringFormat
        ' Far alignment right-aligns the title and the page counter so both end at x=267.
        sf.Alignment = StringAlignment.Far
        sf.LineAlignment = StringAlignment.Near

        ' 票タイトル印刷
        G.DrawString(strTyouhyou2, myFont, Brushes.Black, 267, 13 + 189, sf)

        'ヘッダ情報印刷
        myFont.Dispose()
        myFont = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)
        ' intPageCount and PrPage are form-level values, so a caller must set them before each
        ' page is printed; the text comes out as, for example, "2/5ページ".
        G.DrawString(intPageCount & "/" & PrPage & "ページ", myFont, Brushes.Black, 267, 13 + 7, sf)

        'タイプ名表示
        strBuf = ""
        ' The checks run in order, so a later checked option overrides an earlier one; if none is
        ' checked, strBuf stays empty and the group caption ends with "()".
        If Option3_0.Checked = True Then
            strBuf = Option3_0.Text
        End If
        If Option3_1.Checked = True Then
            strBuf = Option3_1.Text
        End If
        If Option3_2.Checked = True Then
            strBuf = Option3_2.Text
        End If

        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        myFont.Dispose()
        myFont = New Font("ＭＳ ゴシック", 8, FontStyle.Bold, GraphicsUnit.Point)

        'サンプルNoテーブル作成
        sngXPos = 5
        G.DrawString("サンプルNo", myFont, Brushes.Black, New Rectangle(sngXPos, 30, 14, 20), sf)
        ' Group boundary lines start at y=30, while inner column lines start at y=35, below the
        ' 30–35 group caption band.
        G.DrawLine(myPen, sngXPos, 30, sngXPos, 30 + 170)

        'ヘッダ部テーブル作成
        sngXPos = sngXPos + 14
        sngXPos1 = sngXPos
        ' sngXPos2 keeps x=19, the left edge of the first group, so the y=35 separator does not
        ' cross the sample-number cell.
        sngXPos2 = sngXPos
        ' The label is split after two characters with vbCrLf so it fits the 10-wide column on two
        ' lines.
        strValue1 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)  '受付番号

        G.DrawString(strValue1, myFont, Brushes.Black, New Rectangle(sngXPos, 35, 10, 15), sf)
        G.DrawLine(myPen, sngXPos, 30, sngXPos, 30 + 170)
        sngXPos = sngXPos + 10

        G.DrawString("測定日付", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 17, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 17

        G.DrawString("完全粒", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("着色粒", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("被害粒", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("砕粒", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("粉状質粒", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("異種異物", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        ' The caption spans the whole group: x goes from 5+14=19 to 29+17+6×12=118, a width of 99
        ' in the 30–35 band.
        G.DrawString("穀粒判別器(中分類-" & strBuf & ")", myFont, Brushes.Black, New Rectangle(sngXPos1, 30, sngXPos - sngXPos1, 5), sf)

        ' The taste-meter group starts where the grain group ended (118) and, after 10+17+4×12,
        ' ends at 193.
        sngXPos1 = sngXPos
        strValue1 = Mid("受付番号", 1, 2) & vbCrLf & Mid("受付番号", 3)  '受付番号
        strValue2 = Mid("アミロース", 1, 2) & vbCrLf & Mid("アミロース", 3)  'アミロース
        G.DrawString(strValue1, myFont, Brushes.Black, New Rectangle(sngXPos, 35, 10, 15), sf)
        G.DrawLine(myPen, sngXPos, 30, sngXPos, 30 + 170)
        sngXPos = sngXPos + 10

        G.DrawString("測定日付", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 17, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 17

        G.DrawString("食味値", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString(strValue2, myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("タンパク質", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("水分", myFont, Brushes.Black, New Rectangle(sngXPos, 35, 12, 15), sf)
        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)
        sngXPos = sngXPos + 12

        G.DrawString("食味計", myFont, Brushes.Black, New Rectangle(sngXPos1, 30, sngXPos - sngXPos1, 5), sf)

        G.DrawLine(myPen, sngXPos, 35, sngXPos, 30 + 170)

        ' The remarks caption is centred in a 60-wide box offset 10 into the remarks area, that is
        ' x=203 to 263.
        G.DrawString("備　　　考", myFont, Brushes.Black, New Rectangle(sngXPos + 10, 30, 60, 5), sf)
        G.DrawLine(myPen, sngXPos, 30, sngXPos, 30 + 170)

        '最後・枠を引く
        sngXPos = sngXPos + 84     '備考領域
        G.DrawRectangle(myPen, 5, 25, sngXPos - 5, 175)
        G.DrawLine(myPen, 5, 30, sngXPos, 30)
        G.DrawLine(myPen, sngXPos2, 35, sngXPos, 35)

        '横線を描く
        For i = 0 To 15
            ' Sixteen lines at y=50, 60, … 200 mark fifteen 10-high data rows; the last line lies
            ' on the frame's bottom edge.
            G.DrawLine(myPen, 5, 50 + i * 10, sngXPos, 50 + i * 10)
        Next

        ' Each checked option triggers one detail call with its index; if none is checked, the
        ' page has a grid and no rows.
        If Option3_0.Checked = True Then
            一覧_精米中分類詳細(0, e)
        End If
        If Option3_1.Checked = True Then
            一覧_精米中分類詳細(1, e)
        End If
        If Option3_2.Checked = True Then
            一覧_精米中分類詳細(2, e)
        End If

        '後始末
        myFont.Dispose()
        myPen.Dispose()
        ' Only the local reference is cleared; the Graphics belongs to the print event arguments
        ' and is not disposed here.
        G = Nothing

    End Sub
#End Region

End Class
