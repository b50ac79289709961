' Loads an image for the kind code chosen on the form, shows it either as a grid of up to 100
' tiles or as one carton picture, and can save what is shown as a JPEG. GetGazouSyubetuFromUI
' turns the tab and radio buttons into a kind code. For codes 1 to 5, Gazou_Load cuts the image
' file into strips kept in Img2, and CreateShubetu reads the numbered records from an Access
' database through ADODB and groups them by a remapped Syubetu value into the form-level
' hashtables. ListHanbetu clicks narrow htSelectGazou to the chosen groups. Form_Resize sets the
' tile layout and nColumn, which VScroll1 and Gazou_View use to find the first tile, so
' CreateShubetu and Gazou_Load must have filled the shared tables and Img2 before Gazou_View can
' draw anything but black tiles.
Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

#Region " 画像種別設定 "

    ''' <summary>
    ''' Tab 0 tests the options one after another, so if several were checked the last test wins.
    ''' The codes are 1 for option 0, 2 for option 2, 3 for option 1, 4 for option 3 and 5 for
    ''' option 4. Tab 1 adds a colour offset to a base, and any other tab gives 0.
    ''' </summary>
    Private Function GetGazouSyubetuFromUI() As Integer
        Dim nGazouSyubetu As Integer = 0

        Select Case Me.GcTabControl1.SelectedIndex
            Case 0  'TABの指定により、画像種別をセット

                If (Option_Gazou_0.Checked) Then
                    nGazouSyubetu = 1
                End If
                If (Option_Gazou_2.Checked) Then
                    nGazouSyubetu = 2
                End If
                If (Option_Gazou_1.Checked) Then
                    nGazouSyubetu = 3
                End If
                If (Option_Gazou_3.Checked) Then
                    nGazouSyubetu = 4
                End If
                If (Option_Gazou_4.Checked) Then
                    nGazouSyubetu = 5
                End If

            Case 1
                If (Option_Gazou_Carton_Reflect.Checked) Then
                    nGazouSyubetu = 10
                ElseIf (Option_Gazou_Carton_Trans.Checked) Then
                    nGazouSyubetu = 20
                ElseIf (Option_Gazou_Carton_Crack.Checked) Then
                    nGazouSyubetu = 30
                ElseIf (Option_Gazou_Carton_Rear.Checked) Then
                    nGazouSyubetu = 50
                Else
                    nGazouSyubetu = 0
                End If

                ' A base value is valid only together with a colour, which adds 1, 2 or 3; for
                ' example Trans with Blue gives 20 + 2 = 22. With no colour checked the result
                ' goes back to 0.
                If nGazouSyubetu > 0 Then
                    If rbCartonBlack.Checked Then
                        nGazouSyubetu += 1
                    ElseIf rbCartonBlue.Checked Then
                        nGazouSyubetu += 2
                    ElseIf rbCartonWhite.Checked Then
                        nGazouSyubetu += 3
                    Else
                        nGazouSyubetu = 0
                    End If
                End If
        End Select

        Return nGazouSyubetu

    End Function

#End Region



#Region " 画像の振り分け "

    ''' <summary>
    ''' Rebuilds every grouping table from scratch for the round returned by GetKaisuFromUI. It
    ''' returns False for an unknown round or rice mode, and also on any exception, which is only
    ''' written to the console. Keys in htAllGazou and htHanbetsu are zero-based offsets from the
    ''' first GazouNo of the round, so they line up with tile indexes.
    ''' </summary>
    Private Function CreateShubetu() As Boolean

        Try

            htAllGazou.Clear()
            htSelectGazou.Clear()
            htHanbetsu.Clear()
            htHanbetsuCount.Clear()
            arHanbetsuList.Clear()

            Dim nTubu As Integer = GetKaisuFromUI()
            Dim nMin As Integer
            Dim nMax As Integer

            ' The rounds lie one after another in the GazouNo range. For example, with nTubu1 =
            ' 100 and nTubu2 = 80, round 2 reads GazouNo 101 to 180 and sets nGazouMax to 80.
            Select Case nTubu
                Case 1
                    nGazouMax = nTubu1
                    nMin = 1
                    nMax = nTubu1
                Case 2
                    nGazouMax = nTubu2
                    nMin = nTubu1 + 1
                    nMax = nTubu1 + nTubu2
                Case 3
                    nGazouMax = nTubu3
                    nMin = nTubu1 + nTubu2 + 1
                    nMax = nTubu1 + nTubu2 + nTubu3
                Case Else
                    Return False
            End Select

            Dim strPath As String
            Dim strSQL As String

            strPath = GetDatailPath(CInt(nSoftNo), CInt(nSampleNo))
            ' nRiceMode selects both the database file and its matching table; any mode other than
            ' 0, 1 or 2 stops before a connection is opened.
            Select Case nRiceMode
                Case 0
                    strPath &= "\BDetail.mdb"
                    strSQL = String.Format("SELECT * FROM BGazou WHERE GazouNo>={0} AND GazouNo<={1} ;", nMin, nMax)
                Case 1
                    strPath &= "\WDetail.mdb"
                    strSQL = String.Format("SELECT * FROM WGazou WHERE GazouNo>={0} AND GazouNo<={1} ;", nMin, nMax)
                Case 2
                    strPath &= "\JDetail.mdb"
                    strSQL = String.Format("SELECT * FROM JGazou WHERE GazouNo>={0} AND GazouNo<={1} ;", nMin, nMax)
                Case Else
                    Return False
            End Select

            Dim strCON As String
            ' CN is a form field rather than a local, so FormClosing can still close it if an
            ' exception leaves it open.
            strCON = "provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & strPath & ";"
            CN = New ADODB.Connection
            CN.Open(strCON)

            Dim rs As ADODB.Recordset
            rs = CN.Execute(strSQL)

            While Not (rs.EOF)

                Dim no As Integer = CInt(rs.Fields("GazouNo").Value)
                Dim syu As Integer = CInt(rs.Fields("Syubetu").Value)

                ' Key and value are both the offset; for example GazouNo 105 with nMin 101 is
                ' stored as 4 → 4.
                htAllGazou.Item(no - nMin) = no - nMin

                ' cmdsw1 chooses how raw Syubetu values fold into groups. Values not listed pass
                ' through unchanged, and a cmdsw1 other than 0, 1 or 2 changes nothing. For
                ' example, with cmdsw1 = 1 a raw 24 becomes 5.
                Select Case cmdsw1
                    Case 0
                        Select Case syu
                            Case 0, 1
                                syu = 0
                        End Select
                    Case 1
                        Select Case syu
                            Case 0, 1, 2, 3
                                syu = 0
                            Case 4, 23
                                syu = 4
                            Case 5, 24
                                syu = 5
                            Case 6, 25
                                syu = 6
                            Case 11, 12, 13, 14, 15, 16, 17, 18
                                syu = 11
                        End Select
                    Case 2
                        Select Case syu
                            Case 0, 5
                                syu = 0
                            Case 1, 2, 3, 4
                                syu = 1
                            Case 6, 7, 9
                                syu = 9
                            Case 13, 14, 15, 16, 17, 18, 19, 20
                                syu = 13
                        End Select
                End Select

                ' Records the group for each offset and counts the members of each group; the
                ' counts appear in the list text.
                htHanbetsu.Item(no - nMin) = syu
                If htHanbetsuCount.ContainsKey(syu) Then
                    htHanbetsuCount(syu) += 1
                Else
                    htHanbetsuCount.Item(syu) = 1
                End If

                rs.MoveNext()

            End While

            rs.Close()
            CN.Close()

            ' Right after loading, every record counts as selected, under the same offset keys.
            For Each myEntry As DictionaryEntry In htAllGazou
                htSelectGazou.Item(myEntry.Key) = myEntry.Value
            Next

            With ListHanbetu

                ' The sorted group keys are added in the same order as the list items, so a
                ' ListHanbetu index is also an index into arHanbetsuList; ListHanbetu_Click1
                ' depends on this.
                arHanbetsuList.AddRange(htHanbetsuCount.Keys)
                arHanbetsuList.Sort()

                ListHanbetu.Items.Clear()
                ListHanbetu.BeginUpdate()

                For Each nHanbetsu As Integer In arHanbetsuList
                    ' Each item reads as the group name followed by its record count in
                    ' parentheses.
                    ListHanbetu.Items.Add(String.Format("{0}({1})", GetDatailName(CShort(nRiceMode), CShort(nHanbetsu)), htHanbetsuCount(nHanbetsu)))
                Next

                .EndUpdate()
            End With

            Return True

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try

        Return False

    End Function

    Private Sub Form_Gazou_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If (CN.State <> ObjectStateEnum.adStateClosed) Then
            CN.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds htSelectGazou from the selected groups. The keys are renumbered 0, 1, 2 … so that
    ''' tile n shows the n-th match, and the values stay record offsets. With nothing selected, all
    ''' records are restored. The view then returns to the top and is redrawn.
    ''' </summary>
    Private Sub ListHanbetu_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles ListHanbetu.Click

        htSelectGazou.Clear()
        With ListHanbetu
            If (.SelectedIndices.Count > 0) Then
                Dim n As Integer = 0
                ' Offsets are visited in ascending order, so the selected records keep their
                ' GazouNo order.
                For i As Integer = 0 To htHanbetsu.Count - 1
                    For Each nSelectIndex As Integer In .SelectedIndices
                        If (arHanbetsuList.Item(nSelectIndex) = htHanbetsu(i)) Then
                            htSelectGazou(n) = htAllGazou(i)
                            n += 1
                            ' Stops at the first matching selected group, so a record is added
                            ' only once.
                            Exit For
                        End If
                    Next
                Next
            Else
                For Each myEntry As DictionaryEntry In htAllGazou
                    htSelectGazou(myEntry.Key) = myEntry.Value
                Next
            End If
        End With

        SetScrollBarMinMax()
        nStartNo = 0
        Call Gazou_View()

    End Sub

    ''' <summary>
    ''' The scroll unit is one row of tiles. The column count uses the zoomed tile width plus a
    ''' 2-pixel gap, and the row count uses the tiles' current height. Maximum is the number of rows
    ''' needed minus the rows that fit; for example, 23 images, 10 columns and 2 visible rows give
    ''' (23 + 9) \ 10 - 2 = 1. It is never below 0.
    ''' </summary>
    Private Sub SetScrollBarMinMax(Optional ByVal nStartValue As Integer = 0)

        Try
            Dim Label1 As Label = CType(Me.panel通常画像.Controls("Label1_0"), Label)
            Dim PictureA As PictureBox = CType(Me.panel通常画像.Controls("PictureA_0"), PictureBox)
            Dim width As Integer
            Dim height As Integer
            Dim column As Integer
            Dim row As Integer

            ' For example, a zoom of 150 gives tiles 105 wide and 180 high.
            width = CInt(70 * nZoom / 100)
            height = CInt(120 * nZoom / 100)

            column = Me.panel通常画像.Width \ (width + 2)
            row = (Me.panel通常画像.Height + 10) \ (PictureA.Height + Label1.Height + 10)

            Dim nMaximum As Integer = (htSelectGazou.Count + column - 1) \ column - row

            Me.VScroll1.Minimum = 0
            Me.VScroll1.Maximum = CInt(IIf(nMaximum > 0, nMaximum, 0))
            Me.VScroll1.Value = nStartValue
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try

    End Sub
#End Region

#Region " 画像の読込み・表示 "

    ''' <summary>
    ''' Chooses the file path from the kind code and the round, and loads it. If opening or decoding
    ''' fails, img is left as Nothing and Img2 is cleared further on. Strip mode may also rebuild
    ''' the grouping tables first.
    ''' </summary>
    Private Function Gazou_Load() As Boolean

        Try
            Dim Path As String = ""
            Dim img As Image

            Dim gr As Graphics
            Dim cnt As Integer
            Dim nGazouSyubetu As Integer = GetGazouSyubetuFromUI()

            Path = GetGazouPath(CInt(nSoftNo), CInt(nSampleNo), GetKaisuFromUI(), Me.nRiceMode, nGazouSyubetu)
            Console.WriteLine(Path)
            Try
                Dim fs As New System.IO.FileStream(Path, System.IO.FileMode.Open, IO.FileAccess.Read)
                ' Copying into a new Bitmap separates the image from the stream, so the file
                ' stream can be closed straight away.
                Using tmp As Image = Image.FromStream(fs)
                    img = New Bitmap(tmp)
                End Using
                fs.Close()
            Catch ex As Exception
                img = Nothing
            End Try


            If (1 <= nGazouSyubetu) And (nGazouSyubetu <= 5) Then
                'フィルム・デジタルの場合

                'DBに画像を登録する処理の場合は、自動表示を行わない
                If (Me.bGazou) And (Me.ListHanbetu.SelectedItems.Count = 0 Or bHeikinChange = True) Then
                    '選択されている場合は種別で振り分けない
                    Call Me.CreateShubetu()
                End If

                ' Disposes the old strips before new ones replace them, so their bitmap memory is
                ' released.
                If Not Img2 Is Nothing Then   '既に画像がある場合はクリア
                    For Each bmp As Image In Img2
                        If Not bmp Is Nothing Then
                            bmp.Dispose()
                        End If
                    Next

                    Img2 = Nothing
                End If

                If Not img Is Nothing Then
                    ' There are 101 slots, and the source is cut into strips 2000 pixels high. Any
                    ' part of the last strip beyond the source stays black. For example, a height
                    ' of 4500 gives strips at y = 0, 2000 and 4000, so cnt is 3.
                    ReDim Me.Img2(100)               '画像の最大数
                    Dim height As Integer = 2000
                    cnt = 0
                    For y As Integer = 0 To img.Height - 1 Step height
                        '画像を生成
                        Me.Img2(cnt) = New Bitmap(img.Width, height)
                        'Graphicオブジェクトを作成
                        gr = Graphics.FromImage(Me.Img2(cnt))
                        '黒で塗りつぶす
                        gr.FillRectangle(Brushes.Black, 0, 0, Me.Img2(cnt).Width, Me.Img2(cnt).Height)
                        '画像の一部を描画する
                        gr.DrawImage(img, _
                               New Rectangle(0, 0, img.Width, height), _
                               New Rectangle(0, y, img.Width, height), _
                               GraphicsUnit.Pixel)
                        gr.Dispose()
                        cnt += 1
                    Next

                    ' Trims the array to the strips that were actually made, so Img2.Length is the
                    ' strip count used by Gazou_View and Proc_Save_Jpeg.
                    ReDim Preserve Me.Img2(cnt - 1)

                    'Bitmapオブジェクトを破棄する
                    img.Dispose()
                Else
                    Me.Img2 = Nothing
                End If

            ElseIf (11 <= nGazouSyubetu) And (nGazouSyubetu <= 53) Then

                ' Carton codes keep the whole image as the only element, and Img2 then owns it, so
                ' it is not disposed here.
                If Not img Is Nothing Then
                    ReDim Me.Img2(0)
                    Me.Img2(0) = img
                Else
                    Me.Img2 = Nothing
                End If

            End If

            ' Forces a collection after large bitmaps have been dropped.
            GC.Collect()

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)

            Cursor.Current = Cursors.Default
            ' Any other error is shown to the user with its number and description.
            If Err.Number <> 53 Then ' 指定したファイルが見つかりません。
                MsgBox(Err.Number & vbCrLf & Err.Description)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Option_Zoom_1 and any unmatched sender get 100 percent. Relayout runs before the redraw
    ''' because Form_Resize sets the tile sizes and nColumn that Gazou_View draws into.
    ''' </summary>
    Private Sub Option_Zoom_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option_Zoom_0.Click, Option_Zoom_3.Click, Option_Zoom_2.Click, Option_Zoom_1.Click
        Dim rb As RadioButton = CType(sender, RadioButton)

        Select Case rb.Name
            Case Option_Zoom_0.Name
                Me.nZoom = 75
            Case Option_Zoom_2.Name
                Me.nZoom = 150
            Case Option_Zoom_3.Name
                Me.nZoom = 200
            Case Else
                Me.nZoom = 100
        End Select
        Call Form_Resize()
        Call Gazou_View()

    End Sub

    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        ' The scroll value is a row, so multiplying by the column count gives the first tile
        ' index; for example, value 3 with 8 columns gives 24. The view is redrawn only when that
        ' index changes.
        Dim nNo As Long = Me.VScroll1.Value * Me.nColumn
        If nNo <> nStartNo Then
            nStartNo = CInt(nNo)
            Call Gazou_View()
        End If
    End Sub

#End Region

#Region " その他ボタン処理 "



    ''' <summary>
    ''' Check_USBKEY runs before either action. The close branch returns without resetting the
    ''' cursor because the form is closing.
    ''' </summary>
    Private Sub SSRibbon_Right_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Right_1.Click, SSRibbon_Right_0.Click
        Call Check_USBKEY()

        Dim cmd As GrapeCity.Win.Buttons.GcShapeButton
        cmd = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Me.Cursor = Cursors.WaitCursor
        Select Case cmd.Name
            Case "SSRibbon_Right_0"
                Call Proc_Save_Jpeg()
            Case "SSRibbon_Right_1"
                Me.Close()
                Exit Sub
        End Select
        Me.Cursor = Cursors.Default

    End Sub

#Region " 前処理 & 動画＆画像表示 & 終処理 "

    ''' <summary>
    ''' In strip mode, each of the 100 tiles gets a fresh black bitmap, and the old one is disposed.
    ''' Tile n then shows the selected record at nStartNo + n if there is one. GetImgPosSize gives
    ''' the strip index and the source rectangle inside that strip.
    ''' </summary>
    Private Sub Gazou_View()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim Img3 As Image

        Dim gr As Graphics

        Dim nGazouSyubetu As Integer = GetGazouSyubetuFromUI()

        Dim row As Integer
        If (1 <= nGazouSyubetu) And (nGazouSyubetu <= 5) Then
            For row = 0 To 99

                Dim Label1 As Label
                Dim PictureA As PictureBox
                Label1 = CType(Me.panel通常画像.Controls("Label1_" & row), Label)
                PictureA = CType(Me.panel通常画像.Controls("PictureA_" & row), PictureBox)
                If Not PictureA.Image Is Nothing Then
                    PictureA.Image.Dispose()
                End If
                PictureA.Image = Nothing

                Img3 = New Bitmap(PictureA.Width, PictureA.Height)
                PictureA.Image = Img3
                gr = Graphics.FromImage(PictureA.Image)
                gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                gr.FillRectangle(Brushes.Black, 0, 0, PictureA.Width, PictureA.Height)
                Label1.Text = ""

                Dim n As Integer = nStartNo + row
                If htSelectGazou.Count > n Then
                    Dim nNo As Integer = CInt(htSelectGazou.Item(n))
                    If 0 <= nNo And nNo < Me.nGazouMax Then
                        Dim cnt As Integer
                        Dim nX As Integer
                        Dim nY As Integer
                        Dim nWidth As Integer
                        Dim nImgHeight As Integer

                        If GetImgPosSize(nNo, cnt, nX, nY, nWidth, nImgHeight) Then
                            If Not Img2 Is Nothing Then
                                If Img2.Length > cnt Then
                                    ' At zoom 100 the destination is 84 by 126, while the bitmap
                                    ' is the size of PictureA, so whatever falls past its edges is
                                    ' clipped.
                                    Dim nOnePageWidth As Integer = CInt(70 * nZoom / 100 * 1.2)
                                    Dim nOnePageHeight As Integer = CInt(70 * nZoom / 100 * 1.5 * 1.2)

                                    gr.DrawImage(Img2(cnt), _
                                       New RectangleF(0, 0, nOnePageWidth, nOnePageHeight), _
                                       New RectangleF(nX, nY, nWidth, nImgHeight), _
                                       GraphicsUnit.Pixel)
                                End If
                            End If
                        End If

                        ' Shows the 1-based number, adding the group name when the group is not
                        ' negative. IIf evaluates both branches, so GetDatailName is called in
                        ' every case.
                        Label1.Text = IIf(htHanbetsu.Item(nNo) < 0, nNo + 1, CStr(nNo + 1) & vbCrLf & GetDatailName(CShort(nRiceMode), CShort(htHanbetsu.Item(nNo))))
                    End If
                End If

                gr.Dispose()
                PictureA.Update()
                Label1.Update()
            Next

        ElseIf (11 <= nGazouSyubetu) And (nGazouSyubetu <= 55) Then

            ' In carton mode the shared Img2(0) is shown as it is; with no image loaded, a black
            ' picture with a centred white message is drawn instead.
            If Not Img2 Is Nothing Then
                Me.Picture_Carton.Image = Img2(0)
            Else
                Img3 = New Bitmap(Me.Picture_Carton.Width, Me.Picture_Carton.Height)
                Me.Picture_Carton.Image = Img3
                Dim rec As New Rectangle(0, 0, Me.Picture_Carton.Width, Me.Picture_Carton.Height)

                'フォーマットオブジェクトを作成
                Dim sf As New StringFormat()
                '文字を中央揃えにする
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                'フォントオブジェクトを作成

                Dim fnt As New Font("MS UI Gothic", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                gr = Graphics.FromImage(Me.Picture_Carton.Image)
                gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                gr.FillRectangle(Brushes.Black, rec)
                'StringFormatも渡す
                gr.DrawString("画像がありません", fnt, Brushes.White, rec, sf)
            End If

        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#End Region


    Private Sub Form_Gazou_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Call Form_Resize()

    End Sub

    ''' <summary>
    ''' Works only on tab 0, only after a round has been loaded (nGazouMax not 0), and not while
    ''' minimised. It places the 100 tiles in a grid whose column count is stored in nColumn. For
    ''' example, a 500-pixel panel at zoom 100 gives 500 \ 72 = 6 columns, so tile 13 goes in row 2,
    ''' column 1, at left 72.
    ''' </summary>
    Private Sub Form_Resize()

        If GcTabControl1.SelectedIndex = 0 Then

            If nGazouMax = 0 Then
                Exit Sub
            End If

            If Me.WindowState = FormWindowState.Minimized Then Exit Sub

            Dim width As Long
            Dim height As Long
            width = CLng(70 * nZoom / 100)
            height = CLng(120 * nZoom / 100)
            Me.nColumn = Me.panel通常画像.Width \ (width + 2)

            Dim row As Long

            For row = 0 To 99

                Dim Label1 As Label
                Dim PictureA As PictureBox

                Label1 = CType(Me.panel通常画像.Controls("Label1_" & row), Label)
                PictureA = CType(Me.panel通常画像.Controls("PictureA_" & row), PictureBox)

                With PictureA
                    .Width = CInt(width)
                    .Height = CInt(height)
                    .Top = CInt(Int(row / nColumn) * (.Height + Label1.Height + 10))
                    .Left = CInt((row Mod nColumn) * (.Width + 2))
                End With

                With Label1
                    .Width = CInt(width)
                    .Top = PictureA.Top + PictureA.Height
                    .Left = PictureA.Left
                End With

                ' A tile is shown only if both it and its label fit completely inside the panel;
                ' the rest stay hidden but still exist for Gazou_View to draw into.
                If PictureA.Top + PictureA.Height + Label1.Height < Me.panel通常画像.Height And _
                    PictureA.Left + PictureA.Width < Me.panel通常画像.Width Then
                    PictureA.Visible = True
                    Label1.Visible = True
                    PictureA.Update()
                    Label1.Update()
                Else
                    PictureA.Visible = False
                    Label1.Visible = False
                    DoEvents()
                End If
            Next row

            ' The scroll bar is kept on the row that holds the current first tile. Integer division
            ' gives the row, for example 24 \ 10 = 2.
            Call SetScrollBarMinMax(CInt(nStartNo \ nColumn))

            Me.panel通常画像.Update()

        End If

    End Sub

    ''' <summary>
    ''' Saves the selected tiles as one JPEG sheet when Img2 holds several strips, or the single
    ''' image as it is. Cancelling the dialog saves nothing, and so does having no selection in
    ''' strip mode.
    ''' </summary>
    Private Sub Proc_Save_Jpeg()

        Cursor.Current = Cursors.WaitCursor

        With SaveFileDialog1
            .OverwritePrompt = True
            .InitialDirectory = GetDatailPath(CInt(nSoftNo), CInt(nSampleNo))
            .FilterIndex = 1
            .Filter = "Jpeg (*.jpg)|*.jpg"
        End With

        If SaveFileDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Cursor.Current = Cursors.Default

        Dim i As Integer
        Dim GazouNo As Integer
        Dim cnt As Integer
        Dim nX As Integer
        Dim nY As Integer
        Dim nWidth As Integer
        Dim nImgHeight As Integer

        Dim bmp As Image
        Dim imgWidth As Integer
        Dim imgHeight As Integer

        Dim gr As Graphics

        i = htSelectGazou.Count

        If Not Img2 Is Nothing Then
            If Img2.Length > 1 Then

                If i = 0 Then Exit Sub
                ' Each sheet row holds 25 cells of 100 by 150. For example, 30 images give a sheet
                ' of 2500 by ((30 + 24) \ 25) * 150 = 300.
                If i < 25 Then
                    imgWidth = i * 100
                    imgHeight = 150
                Else
                    imgWidth = 100 * 25
                    imgHeight = ((i + 24) \ 25) * 150
                End If

                bmp = New Bitmap(imgWidth, imgHeight)
                gr = Graphics.FromImage(bmp)
                gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                gr.FillRectangle(Brushes.Black, 0, 0, imgWidth, imgHeight)

                Dim arList As New ArrayList
                For Each myEntry As DictionaryEntry In htSelectGazou
                    arList.Add(myEntry.Value)
                Next
                ' Sorting the offsets puts the sheet in GazouNo order, whatever order the keys
                ' were in.
                arList.Sort()

                i = 0
                For Each data As Integer In arList
                    GazouNo = data
                    If GetImgPosSize(GazouNo, cnt, nX, nY, nWidth, nImgHeight) Then
                        ' Records that GetImgPosSize rejects take no cell. For example, cell i =
                        ' 27 is drawn at x 200, y 150.
                        Dim nOnePageWidth As Single = (i Mod 25) * 100
                        Dim nOnePageHeight As Single = (i \ 25) * 150

                        gr.DrawImage(Img2(cnt), _
                           New RectangleF(nOnePageWidth, nOnePageHeight, 100, 150), _
                           New RectangleF(nX, nY, nWidth, nImgHeight), _
                           GraphicsUnit.Pixel)

                        i += 1
                    End If
                Next

            Else
                ' A single-element Img2 is copied at full size onto a black background.
                bmp = New Bitmap(Img2(0).Width, Img2(0).Height)
                gr = Graphics.FromImage(bmp)
                gr.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                gr.FillRectangle(Brushes.Black, 0, 0, Img2(0).Width, Img2(0).Height)
                gr.DrawImage(Img2(0), 0, 0, Img2(0).Width, Img2(0).Height)

            End If

            ' Any existing file is deleted first, so the save always writes a new file at the
            ' chosen path.
            If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                System.IO.File.Delete(SaveFileDialog1.FileName)
            End If

            bmp.Save(SaveFileDialog1.FileName, ImageFormat.Jpeg)
            gr.Dispose()
            bmp.Dispose()
        End If

    End Sub

End Class
