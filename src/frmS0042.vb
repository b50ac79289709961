''' <summary>
''' Prints a rice quality label sheet with four identical label boxes on one landscape page. Each
''' box shows the protein, whole-grain and variety-purity grade ranges from MenuData8, and circles
''' the range matched by the row selected in frmS004's spreadsheet. Load fills the combo boxes and
''' the processing date. The confirm button checks for a printer and a selected row, then
''' fncInsatuSyori opens either a preview or a print dialog, both driving pdc1. pdc1's PrintPage
''' handler reads the grid row and this form's controls while the page is drawn, so they must not
''' change until printing finishes.
''' </summary>
Public Class frmS0042


	''' <summary>
	''' Replaced with a fresh instance on every print run and disposed at the end of that run.
	''' </summary>
	Private PreviewForm As frmS0021 = New frmS0021 '印刷プレビュー画面作成
	''' <summary>
	''' Recreated at several sizes inside each label and disposed after each group of strings.
	''' </summary>
	Private fontSet As System.Drawing.Font       '描く文字の様式
	Private PenStyle As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black)      '描く線の様式
	''' <summary>
	''' Shared by every DrawString call; its alignment is changed between calls, so the order of
	''' those changes decides how later text is placed.
	''' </summary>
	Private Align As System.Drawing.StringFormat = New System.Drawing.StringFormat()   '文字配置オプション

	Private Sub frmS0042_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		Dim i As Integer

		Me.Icon = New Icon(GetIcon)
		Me.Text = GetFrmtitle()

		'品種純度設定
		cmbHinsyuJundo.Items.Clear()
		cmbHinsyuJundo.Text = ""
		' The blank first item keeps index 0 as no selection; items 1 to 3 must stay in this order
		' because PrintPage picks the purity ellipse row by SelectedIndex.
		cmbHinsyuJundo.Items.Add("")
		cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu1, "0") & "%以上")
		cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%")
		cmbHinsyuJundo.Items.Add(Format(MenuData8.intHinsyu4, "0") & "%以下")

		'加工年月日
		dateKakou.Value = Now

		'品種設定
		cmbHini.Items.Clear()
		cmbHini.Text = ""
		' The variety list is filled only when intRsw is 0; otherwise cmbHini stays empty and the
		' label prints no variety.
		If intRsw = 0 Then      '運賃計算書の場合
			For i = 0 To UBound(MenuData1)
				If MenuData1(i).blnsiyou = True Then
					cmbHini.Items.Add(MenuData1(i).strMeisyou)    '品種
				End If
			Next
		End If

	End Sub

	Private Sub btnKakutei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakutei.Click
		'USBキーチェック
		Check_USBKEY()

		' A fresh PrinterSettings takes the system default printer, so an empty name means no
		' default printer is set.
		pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
		If pdc1.PrinterSettings.PrinterName = "" Then
			setMessage(1, "通常使うプリンタが選択されていません。")
			Exit Sub
		ElseIf frmS004.FpSpread1_Sheet1.ActiveRowIndex < 0 Then
			setMessage(1, "データが選択されていません。")
			Exit Sub
		End If
		Call fncInsatuSyori()
	End Sub

	Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
		Me.Close()
		Me.Dispose()

		System.GC.Collect()
	End Sub

	Private Sub fncInsatuSyori()
		Dim hdevmode As IntPtr
		Dim hdevnames As IntPtr

		' A new preview form is needed because each run disposes the previous one.
		PreviewForm = New frmS0021
		If fnc_PrinterChk() = False Then
			Exit Sub
		End If

		hdevmode = IntPtr.Zero
		hdevnames = IntPtr.Zero
		' Copies the printer's DEVMODE and DEVNAMES into the page settings so page defaults match
		' the printer; the Finally frees these global handles even if a copy throws.
		Try
			hdevmode = pdc1.PrinterSettings.GetHdevmode()
			hdevnames = pdc1.PrinterSettings.GetHdevnames()
			pdc1.DefaultPageSettings.SetHdevmode(hdevmode)
			pdc1.DefaultPageSettings.PrinterSettings.SetHdevnames(hdevnames)
			pdc1.PrinterSettings.SetHdevmode(hdevmode)
			pdc1.PrinterSettings.SetHdevnames(hdevnames)
		Finally
			If hdevmode <> IntPtr.Zero Then
				GlobalFree(hdevmode)
			End If
			If hdevnames <> IntPtr.Zero Then
				GlobalFree(hdevnames)
			End If
		End Try
		'３プレビュー画面作成
		If Check1.Checked = True Then
			PreviewForm.ptg1.PrinterSettings.PrinterName = System.Drawing.Printing.PaperKind.A4Rotated.ToString
			pdc1.DefaultPageSettings.Landscape = True

			' Navigation is locked to a single page because PrintPage never sets HasMorePages.
			PreviewForm.BindingNavigatorCountItem.Text = "/ 1"
			PreviewForm.BindingNavigatorPositionItem.Text = 1
			PreviewForm.BindingNavigatorMoveLastItem.Enabled = False
			PreviewForm.BindingNavigatorMoveFirstItem.Enabled = False
			PreviewForm.BindingNavigatorMoveNextItem.Enabled = False
			PreviewForm.BindingNavigatorMovePreviousItem.Enabled = False
			PreviewForm.ppc1.AutoZoom = True
			PreviewForm.ptg1.Document = pdc1
			PreviewForm.ppc1.Document = pdc1
			' ShowDialog blocks until the preview closes; only then are the documents detached and
			' the form disposed.
			PreviewForm.ShowDialog(Me)
			PreviewForm.ptg1.Document = Nothing
			PreviewForm.ppc1.Document = Nothing
			PreviewForm.Dispose()
			PreviewForm = Nothing
		Else
			' This path starts again from default printer settings and sets landscape on the page
			' defaults.
			pdc1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
			pdc1.DefaultPageSettings.Landscape = True
			PreviewForm.ptg1.Document = pdc1
			PreviewForm.ptg1.AllowSelection = False
			PreviewForm.ptg1.AllowCurrentPage = False
			PreviewForm.ptg1.AllowSomePages = True
			PreviewForm.ptg1.PrinterSettings.Copies = 1
			PreviewForm.ptg1.ShowHelp = True

			' Restricts the dialog's page range to the single page the document produces.
			PreviewForm.ptg1.PrinterSettings.MinimumPage = 1
			PreviewForm.ptg1.PrinterSettings.MaximumPage = 1
			PreviewForm.ptg1.PrinterSettings.FromPage = 1
			PreviewForm.ptg1.PrinterSettings.ToPage = 1
			' Printing runs only when the user confirms with OK; cancelling just detaches and
			' disposes.
			If PreviewForm.ptg1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				PreviewForm.ptg1.Document.Print()
			End If
			PreviewForm.ptg1.Document = Nothing
			PreviewForm.Dispose()
			PreviewForm = Nothing
		End If


		System.GC.Collect() 'ゴミ集め
	End Sub

	Private Sub pdc1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdc1.PrintPage
		Dim Graphic As System.Drawing.Graphics      '描作成
		Dim i As Integer
		Dim XP As Single, YP As Single
		Dim strNo As String
		Dim sngHinsyu As Single
		Dim sngKanzen As Single
		With frmS004.FpSpread1_Sheet1
			' Column 0 gives the label number, column 2 the value tested against the protein
			' ranges, and column 3 the value tested against the whole-grain ranges.
			strNo = .Cells(.ActiveRowIndex, 0).Text
			sngHinsyu = .Cells(.ActiveRowIndex, 2).Value
			sngKanzen = .Cells(.ActiveRowIndex, 3).Value
		End With
		Graphic = e.Graphics
		' All coordinates below are in millimetres, and the translation shifts the whole page 2 mm
		' up and left.
		Graphic.PageUnit = System.Drawing.GraphicsUnit.Millimeter 'ミリメートル単位で描画
		Graphic.TranslateTransform(-2, -2)

		' Draws the four labels in a 2 x 2 grid. Case 1 shifts right by 139 mm, case 2 down by
		' 101.64 mm, and case 3 both, so label 3's box starts at (164, 126.64).
		For i = 0 To 3
			Select Case i
				Case 0
					XP = 0
					YP = 0
				Case 1
					XP = 69.5 * 2
					YP = 0
				Case 2
					XP = 0
					YP = 50.82 * 2
				Case 3
					XP = 139
					YP = 101.64
				Case Else
					XP = 0
					YP = 0
			End Select

			PenStyle.Width = 0.1
			' The 105 x 60 mm box has a header row (25–35) split at 60, 85 and 95, a title row
			' (35–45), then three columns split at 60 and 95 holding a label row (45–55) and three
			' range rows.
			Graphic.DrawRectangle(PenStyle, 25 + XP, 25 + YP, 105, 60)			'枠
			Graphic.DrawLine(PenStyle, 25 + XP, 35 + YP, 130 + XP, 35 + YP)		'横一本目
			Graphic.DrawLine(PenStyle, 25 + XP, 45 + YP, 130 + XP, 45 + YP) 	'横二本目
			Graphic.DrawLine(PenStyle, 25 + XP, 55 + YP, 130 + XP, 55 + YP) 	'横三本目
			Graphic.DrawLine(PenStyle, 25 + XP, 65 + YP, 130 + XP, 65 + YP) 	'横四本目
			Graphic.DrawLine(PenStyle, 25 + XP, 75 + YP, 130 + XP, 75 + YP) 	'横五本目
			Graphic.DrawLine(PenStyle, 60 + XP, 25 + YP, 60 + XP, 35 + YP)		'縦一本目
			Graphic.DrawLine(PenStyle, 85 + XP, 25 + YP, 85 + XP, 35 + YP)		'縦二本目
			Graphic.DrawLine(PenStyle, 95 + XP, 25 + YP, 95 + XP, 35 + YP)		'縦三本目
			Graphic.DrawLine(PenStyle, 60 + XP, 45 + YP, 60 + XP, 85 + YP)		'縦四本目
			Graphic.DrawLine(PenStyle, 95 + XP, 45 + YP, 95 + XP, 85 + YP)		'縦五本目
			fontSet = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)

			Align.Alignment = StringAlignment.Near
			Align.LineAlignment = StringAlignment.Far
			' Prefixing 11 zeros and taking Mid from strNo.Length + 1 always keeps the last 11
			' characters, so "123" becomes "00000000123". Far line alignment sets the text just
			' above the box top.
			Graphic.DrawString(Mid("00000000000" & strNo, strNo.Length + 1) & "-" & SOFTNO, fontSet, Brushes.Black, 25 + XP, 24 + YP, Align)

			Align.Alignment = StringAlignment.Center
			Align.LineAlignment = StringAlignment.Center
			Graphic.DrawString("搗精･加工年月日", fontSet, Brushes.Black, New RectangleF(25 + XP, 25 + YP, 35, 10), Align)	'日付ラベル
			Graphic.DrawString("品位", fontSet, Brushes.Black, New RectangleF(85 + XP, 25 + YP, 10, 10), Align)	'品位ラベル

			fontSet.Dispose()
			fontSet = New Font("ＭＳ ゴシック", 12, FontStyle.Bold, GraphicsUnit.Point)
			Graphic.DrawString("米品質表示", fontSet, Brushes.Black, New RectangleF(25 + XP, 35 + YP, 105, 10), Align)
			Graphic.DrawString("ﾀﾝﾊﾟｸ質含量", fontSet, Brushes.Black, New RectangleF(25 + XP, 45 + YP, 35, 10), Align)	'ﾀﾝﾊﾟｸ質ラベル
			Graphic.DrawString("完全粒含量", fontSet, Brushes.Black, New RectangleF(60 + XP, 45 + YP, 35, 10), Align)
			Graphic.DrawString("品種純度", fontSet, Brushes.Black, New RectangleF(95 + XP, 45 + YP, 35, 10), Align)	'品種純度

			fontSet.Dispose()
			fontSet = New Font("ＭＳ ゴシック", 10, FontStyle.Bold, GraphicsUnit.Point)

			Graphic.DrawString(dateKakou.Text, fontSet, Brushes.Black, New RectangleF(60 + XP, 25 + YP, 25, 10), Align)	'日付
			Align.Alignment = StringAlignment.Near
			' The variety is left-aligned in the header's last cell, inset by 1 mm.
			Graphic.DrawString(cmbHini.Text, fontSet, Brushes.Black, New RectangleF(96 + XP, 26 + YP, 34, 8), Align)
			Align.Alignment = StringAlignment.Center

			fontSet.Dispose()
			fontSet = New Font("ＭＳ ゴシック", 11, FontStyle.Bold, GraphicsUnit.Point)

			' Protein rows run from the low range at the top to the high range at the bottom,
			' while whole-grain rows below run from high to low; the ellipse tests follow these
			' same row positions.
			Graphic.DrawString(Format(MenuData8.sngTanpaku4, "0.0") & "%以下", fontSet, Brushes.Black, New RectangleF(25 + XP, 55 + YP, 35, 10), Align)	'タンパク質
			Graphic.DrawString(Format(MenuData8.sngTanpaku3, "0.0") & "～" & Format(MenuData8.sngTanpaku2, "0.0") & "%", fontSet, Brushes.Black, New RectangleF(25 + XP, 65 + YP, 35, 10), Align)	'タンパク質
			Graphic.DrawString(Format(MenuData8.sngTanpaku1, "0.0") & "%以上", fontSet, Brushes.Black, New RectangleF(25 + XP, 75 + YP, 35, 10), Align)	'タンパク質

			Graphic.DrawString(Format(MenuData8.sngKanzen1, "0.0") & "%以上", fontSet, Brushes.Black, New RectangleF(60 + XP, 55 + YP, 35, 10), Align)	'完全粒
			Graphic.DrawString(Format(MenuData8.sngKanzen3, "0.0") & "～" & Format(MenuData8.sngKanzen2, "0.0") & "%", fontSet, Brushes.Black, New RectangleF(60 + XP, 65 + YP, 35, 10), Align)	'完全粒
			Graphic.DrawString(Format(MenuData8.sngKanzen4, "0.0") & "%以下", fontSet, Brushes.Black, New RectangleF(60 + XP, 75 + YP, 35, 10), Align)	'完全粒

			Graphic.DrawString(Format(MenuData8.intHinsyu1, "0") & "%以上", fontSet, Brushes.Black, New RectangleF(95 + XP, 55 + YP, 35, 10), Align)	'品種
			Graphic.DrawString(Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%", fontSet, Brushes.Black, New RectangleF(95 + XP, 65 + YP, 35, 10), Align)	'品種
			Graphic.DrawString(Format(MenuData8.intHinsyu4, "0") & "%以下", fontSet, Brushes.Black, New RectangleF(95 + XP, 75 + YP, 35, 10), Align)	'品種

			fontSet.Dispose()
			fontSet = Nothing

			' The thick pen is only for the ellipses; the next iteration resets it to 0.1 mm for
			' the grid lines.
			PenStyle.Width = 1
			' The first matching branch wins, and a value that falls between ranges gets no
			' ellipse. For example, if Tanpaku4 is 6.0 and Tanpaku3 is 6.1, then 6.05 is circled
			' nowhere.
			If sngHinsyu <= CSng(MenuData8.sngTanpaku4) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(27 + XP, 56 + YP, 31, 8))
			ElseIf CSng(MenuData8.sngTanpaku3) <= sngHinsyu And sngHinsyu <= CSng(MenuData8.sngTanpaku2) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(27 + XP, 66 + YP, 31, 8))
			ElseIf sngHinsyu >= CSng(MenuData8.sngTanpaku1) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(27 + XP, 76 + YP, 31, 8))
			End If

			If sngKanzen >= CSng(MenuData8.sngKanzen1) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(62 + XP, 56 + YP, 31, 8))
			ElseIf CSng(MenuData8.sngKanzen3) <= sngKanzen And sngKanzen <= CSng(MenuData8.sngKanzen2) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(62 + XP, 66 + YP, 31, 8))
			ElseIf sngKanzen <= CSng(MenuData8.sngKanzen4) Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(62 + XP, 76 + YP, 31, 8))
			End If

			' The purity row comes from the user's combo choice rather than the grid; index 0 or
			' -1 draws nothing.
			If cmbHinsyuJundo.SelectedIndex = 1 Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(97 + XP, 56 + YP, 31, 8))
			ElseIf cmbHinsyuJundo.SelectedIndex = 2 Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(97 + XP, 66 + YP, 31, 8))
			ElseIf cmbHinsyuJundo.SelectedIndex = 3 Then
				Graphic.DrawEllipse(PenStyle, New RectangleF(97 + XP, 76 + YP, 31, 8))
			End If

		Next
		Graphic = Nothing
	End Sub

	Public Sub New()

		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbHinsyuJundo.KeyPress
		' Typed characters are swallowed, so the purity value can only come from the list items
		' whose indexes PrintPage relies on.
		If e.KeyChar <> "" Then e.KeyChar = vbNullChar
	End Sub

End Class
