''' <summary>
'''    QRコード項目設定
''' </summary>
Public Class Form_QRSettei
#Region "フィールド定義"
    ''' <summary>
    ''' Text boxes for the first table of arQRKoumoku, one per item up to the first item with an
    ''' empty title. List position equals item position, which btnOK_Click relies on when writing
    ''' values back.
    ''' </summary>
    Private arSeimaiEdit As New List(Of GrapeCity.Win.Editors.GcTextBox)
    Private arGenmaiEdit As New List(Of GrapeCity.Win.Editors.GcTextBox)
    ''' <summary>
    ''' Column index into arQRKoumoku that picks which QR code's item lists are edited. Set it
    ''' through QRNumber before the form loads, because Load and both Paint handlers read it.
    ''' </summary>
    Private nQRNumber As Integer = 0

#End Region
#Region "プロパティ"
    Public Property QRNumber() As Integer
        Get
            Return nQRNumber
        End Get
        Set(ByVal value As Integer)
            nQRNumber = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds the editable name boxes for both tables, then selects the encoding radio button from
    ''' the first stored item.
    ''' </summary>
    Private Sub Form_QRSettei_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim nRow As Integer = 0

        ' Stops at the first item whose title is empty, so the box count equals the number of
        ' leading titled items.
        For Each xxx As clsQRCodeData In arQRKoumoku(0, nQRNumber)
            If String.IsNullOrEmpty(xxx.sTitle) Then
                Exit For
            End If
            Dim BoxSeimai As New GrapeCity.Win.Editors.GcTextBox
            arSeimaiEdit.Add(BoxSeimai)

            BoxSeimai.Text = xxx.sName
            BoxSeimai.Size = New Size(240, 30)
            ' Rows are 30 px apart starting at y=10, so the third item (nRow=2) sits at y=70. This
            ' lines up with the title frames drawn in the Paint handlers.
            BoxSeimai.Location = New Point(210, nRow * 30 + 10)
            BoxSeimai.MaxLength = 30
            BoxSeimai.MaxLengthUnit = GrapeCity.Win.Editors.LengthUnit.Char
            BoxSeimai.ContentAlignment = ContentAlignment.MiddleLeft
            tabPage_QRSeimai.Controls.Add(BoxSeimai)
            nRow = nRow + 1
        Next

        nRow = 0
        For Each xxx As clsQRCodeData In arQRKoumoku(1, nQRNumber)
            If String.IsNullOrEmpty(xxx.sTitle) Then
                Exit For
            End If
            Dim BoxGenmai As New GrapeCity.Win.Editors.GcTextBox
            arGenmaiEdit.Add(BoxGenmai)

            BoxGenmai.Text = xxx.sName
            BoxGenmai.Size = New Size(240, 30)
            BoxGenmai.Location = New Point(210, nRow * 30 + 10)
            BoxGenmai.MaxLength = 30
            BoxGenmai.MaxLengthUnit = GrapeCity.Win.Editors.LengthUnit.Char
            BoxGenmai.ContentAlignment = ContentAlignment.MiddleLeft
            tabPage_QRGenmai.Controls.Add(BoxGenmai)
            nRow = nRow + 1
        Next

        ' Item 0 of the first table must exist. If its encoding is neither "UTF-8" nor
        ' "Shift-JIS", neither radio button is changed here.
        If arQRKoumoku(0, nQRNumber)(0).sMojiCode = "UTF-8" Then
            rbQRCodeUTF8.Checked = True
        End If
        If arQRKoumoku(0, nQRNumber)(0).sMojiCode = "Shift-JIS" Then
            rbQRCodeShiftJIS.Checked = True
        End If

    End Sub
#Region "再描画"
#Region "精米"
    ''' <summary>
    ''' Draws the fixed part of each row: the title, an arrow, and a frame around the title. The
    ''' boxes created in Load hold the editable names.
    ''' </summary>
    Private Sub tabPage_QRSeimai_Paint(sender As Object, e As PaintEventArgs) Handles tabPage_QRSeimai.Paint
        Dim g As Graphics = e.Graphics

        Dim fnt As Font = New Font("MS UI Gothic", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        ' out 横
        ' out 縦
        Dim ssfcOut_H As New StringFormat(StringFormatFlags.NoClip)
        ssfcOut_H.Alignment = StringAlignment.Center
        ssfcOut_H.LineAlignment = StringAlignment.Center

        ' 写像 横
        ' 写像 縦
        Dim ssfcMoji_V As New StringFormat(StringFormatFlags.NoClip)
        ssfcMoji_V.Alignment = StringAlignment.Near
        ssfcMoji_V.LineAlignment = StringAlignment.Center

        ' Title area spans x 10–170, arrow area 170–200, and frame 5–170, all 30 px high.
        ' Everything lies left of the text boxes at x=210.
        Dim rcOutT As New Rectangle(10, 10, 160, 30)
        Dim rcOutH As New Rectangle(170, 10, 30, 30)
        Dim rcMoji As New Rectangle(5, 10, 165, 30)

        ' Drawing is done in client coordinates, so the scroll offset is subtracted to keep the
        ' drawn rows aligned with the scrolled text boxes.
        rcOutT.Y = rcOutT.Y - tabPage_QRSeimai.VerticalScroll.Value
        rcOutH.Y = rcOutH.Y - tabPage_QRSeimai.VerticalScroll.Value
        rcMoji.Y = rcMoji.Y - tabPage_QRSeimai.VerticalScroll.Value

        ' Uses the same empty-title stop as Load, so drawn rows match the created boxes one to
        ' one.
        For Each xxx As clsQRCodeData In arQRKoumoku(0, nQRNumber)
            If String.IsNullOrEmpty(xxx.sTitle) Then
                Exit For
            End If
            g.DrawString(xxx.sTitle, fnt, Brushes.Black, rcOutT, ssfcMoji_V)
            g.DrawString("⇒", fnt, Brushes.Black, rcOutH, ssfcOut_H)
            g.DrawRectangle(Pens.Black, rcMoji)
            rcOutT.Offset(0, 30)
            rcOutH.Offset(0, 30)
            rcMoji.Offset(0, 30)
        Next

        ' Font and StringFormat objects are recreated and released on every paint.
        fnt.Dispose()
        ssfcOut_H.Dispose()
        ssfcMoji_V.Dispose()
        g = Nothing

    End Sub

#End Region
#Region "玄米"
    ''' <summary>
    ''' Same drawing as the first tab, but for the second table (index 1) and its own scroll
    ''' position.
    ''' </summary>
    Private Sub tabPage_QRGenmai_Paint(sender As Object, e As PaintEventArgs) Handles tabPage_QRGenmai.Paint
        Dim g As Graphics = e.Graphics

        Dim fnt As Font = New Font("MS UI Gothic", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        ' out 横
        ' out 縦
        Dim ssfcOut_H As New StringFormat(StringFormatFlags.NoClip)
        ssfcOut_H.Alignment = StringAlignment.Center
        ssfcOut_H.LineAlignment = StringAlignment.Center

        ' 写像 横
        ' 写像 縦
        Dim ssfcMoji_V As New StringFormat(StringFormatFlags.NoClip)
        ssfcMoji_V.Alignment = StringAlignment.Near
        ssfcMoji_V.LineAlignment = StringAlignment.Center

        Dim rcOutT As New Rectangle(10, 10, 160, 30)
        Dim rcOutH As New Rectangle(170, 10, 30, 30)
        Dim rcMoji As New Rectangle(5, 10, 165, 30)

        rcOutT.Y = rcOutT.Y - tabPage_QRGenmai.VerticalScroll.Value
        rcOutH.Y = rcOutH.Y - tabPage_QRGenmai.VerticalScroll.Value
        rcMoji.Y = rcMoji.Y - tabPage_QRGenmai.VerticalScroll.Value

        For Each xxx As clsQRCodeData In arQRKoumoku(1, nQRNumber)
            If String.IsNullOrEmpty(xxx.sTitle) Then
                Exit For
            End If
            g.DrawString(xxx.sTitle, fnt, Brushes.Black, rcOutT, ssfcMoji_V)
            g.DrawString("⇒", fnt, Brushes.Black, rcOutH, ssfcOut_H)
            g.DrawRectangle(Pens.Black, rcMoji)
            rcOutT.Offset(0, 30)
            rcOutH.Offset(0, 30)
            rcMoji.Offset(0, 30)
        Next

        fnt.Dispose()
        ssfcOut_H.Dispose()
        ssfcMoji_V.Dispose()
        g = Nothing

    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Copies box text back into the stored items by position, stamps the chosen encoding on each,
    ''' then calls setQR項目 and closes.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim nRow As Integer = 0

        '項目名の入力項目を配列に設定
        For Each xxx As clsQRCodeData In arQRKoumoku(0, nQRNumber)
            ' Items past the last created box (from the first empty title onward) keep their
            ' existing name and encoding.
            If arSeimaiEdit.Count <= nRow Then
                Exit For
            End If
            xxx.sName = arSeimaiEdit(nRow).Text
            ' IIf returns Object, which is converted to String here. The same encoding value is
            ' written to every updated item in both tables.
            xxx.sMojiCode = IIf(rbQRCodeUTF8.Checked, "UTF-8", "Shift-JIS")
            nRow = nRow + 1
        Next

        nRow = 0
        '項目名の入力項目を配列に設定
        For Each xxx As clsQRCodeData In arQRKoumoku(1, nQRNumber)
            If arGenmaiEdit.Count <= nRow Then
                Exit For
            End If
            xxx.sName = arGenmaiEdit(nRow).Text
            xxx.sMojiCode = IIf(rbQRCodeUTF8.Checked, "UTF-8", "Shift-JIS")
            nRow = nRow + 1
        Next

        ' Runs only after both tables have been updated.
        setQR項目(True)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching arQRKoumoku, so any edits in the boxes are dropped.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills boxes 7–13 of one tab with the seven text values from frmMainSettei. It changes only
    ''' the boxes; the stored items change only when OK is pressed.
    ''' </summary>
    Private Sub Btn_SetFreeItemTitle_Click(sender As Object, e As EventArgs) Handles Btn_SetFreeItemTitle.Click
        '自由項目のタイトルを設定
        If GcTabControl1.SelectedIndex = 0 Then '玄米用自由項目の登録
            ' Needs at least 14 boxes so that indices 7–13 exist. With fewer boxes, nothing is
            ' changed.
            If arGenmaiEdit.Count < 14 Then Exit Sub
            arGenmaiEdit(7).Text = frmMainSettei.txtJkoumoku_0.Text
            arGenmaiEdit(8).Text = frmMainSettei.txtJkoumoku_1.Text
            arGenmaiEdit(9).Text = frmMainSettei.txtJkoumoku_2.Text
            arGenmaiEdit(10).Text = frmMainSettei.txtJkoumoku_3.Text
            arGenmaiEdit(11).Text = frmMainSettei.txtJkoumoku_4.Text
            arGenmaiEdit(12).Text = frmMainSettei.txtJkoumoku_5.Text
            arGenmaiEdit(13).Text = frmMainSettei.txtJkoumoku_6.Text
        Else '精米用自由項目の登録
            If arSeimaiEdit.Count < 14 Then Exit Sub
            arSeimaiEdit(7).Text = frmMainSettei.txtJkoumoku_0.Text
            arSeimaiEdit(8).Text = frmMainSettei.txtJkoumoku_1.Text
            arSeimaiEdit(9).Text = frmMainSettei.txtJkoumoku_2.Text
            arSeimaiEdit(10).Text = frmMainSettei.txtJkoumoku_3.Text
            arSeimaiEdit(11).Text = frmMainSettei.txtJkoumoku_4.Text
            arSeimaiEdit(12).Text = frmMainSettei.txtJkoumoku_5.Text
            arSeimaiEdit(13).Text = frmMainSettei.txtJkoumoku_6.Text
        End If

    End Sub


End Class
