' Partial form class that validates the six menu spread sheets, keeps the two port text boxes
' within 1 to 999, toggles ribbon button images, and moves the data save folder. chkMaster and
' chkSpace report through the shared errSw field rather than their return values, so callers must
' read errSw right after calling them. Both walk rows 0 to intCount…intCount6, so those counters
' must already match the filled rows of MenuData1…6 and the sheets. The folder move closes mCn1 to
' mCn9 and always ends the application, whether it succeeds or fails.
Imports Microsoft
Imports FarPoint.Win.Spread

Partial Public Class frmS0011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets errSw to 1 at the first repeated lngCode within any one of MenuData1…MenuData6,
    ''' otherwise 0; codes are compared only within the same array, pairwise. For example, codes 5,
    ''' 7, 5 at indexes 0 to 2 match at the pair (0, 2).
    ''' </summary>
    Private Function chkMaster() As Integer

        Dim W_cKka As Integer
        Dim W_cKka1 As Integer

        ' Cleared first, so a previous failure does not carry over when every array passes.
        errSw = 0

        With vaSpread1_0
            For W_cKka = 0 To intCount
                For W_cKka1 = W_cKka + 1 To intCount
                    If MenuData1(W_cKka).lngCode = MenuData1(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        With vaSpread1_1
            For W_cKka = 0 To intCount2
                For W_cKka1 = W_cKka + 1 To intCount2
                    If MenuData2(W_cKka).lngCode = MenuData2(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        With vaSpread1_2
            For W_cKka = 0 To intCount3
                For W_cKka1 = W_cKka + 1 To intCount3
                    If MenuData3(W_cKka).lngCode = MenuData3(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        With vaSpread1_3
            For W_cKka = 0 To intCount4
                For W_cKka1 = W_cKka + 1 To intCount4
                    If MenuData4(W_cKka).lngCode = MenuData4(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        With vaSpread1_4
            For W_cKka = 0 To intCount5
                For W_cKka1 = W_cKka + 1 To intCount5
                    If MenuData5(W_cKka).lngCode = MenuData5(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        With vaSpread1_5
            For W_cKka = 0 To intCount6
                For W_cKka1 = W_cKka + 1 To intCount6
                    If MenuData6(W_cKka).lngCode = MenuData6(W_cKka1).lngCode Then
                        GoTo ChkErr
                    End If
                Next
            Next
        End With

        Exit Function

ChkErr:
        errSw = 1

    End Function

    ''' <summary>
    ''' Sets errSw to 1 if any filled row of a non-empty sheet has blank text in column 0 or 1, or
    ''' if any of the eleven item and title boxes is blank while both port boxes hold text.
    ''' </summary>
    Private Function chkSpace() As Integer

        Dim W_cRow As Integer
        Dim W_cCol As Integer

        Dim W_Str As String

        errSw = 0

        ' A sheet with no rows is skipped entirely, so its counter is not used.
        If vaSpread1_0_Sheet1.RowCount <> 0 Then
            With vaSpread1_0_Sheet1
                For W_cRow = 0 To intCount
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If

        If vaSpread1_1_Sheet1.RowCount <> 0 Then
            With vaSpread1_1_Sheet1
                For W_cRow = 0 To intCount2
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If

        If vaSpread1_2_Sheet1.RowCount <> 0 Then
            With vaSpread1_2_Sheet1
                For W_cRow = 0 To intCount3
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If

        If vaSpread1_3_Sheet1.RowCount <> 0 Then
            With vaSpread1_3_Sheet1
                For W_cRow = 0 To intCount4
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If

        If vaSpread1_4_Sheet1.RowCount <> 0 Then
            With vaSpread1_4_Sheet1
                For W_cRow = 0 To intCount5
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If

        If vaSpread1_5_Sheet1.RowCount <> 0 Then
            With vaSpread1_5_Sheet1
                For W_cRow = 0 To intCount6
                    For W_cCol = 0 To 1
                        W_Str = .Cells(W_cRow, W_cCol).Text
                        If W_Str = "" Then GoTo ChkErr
                    Next
                Next
            End With
        End If


        ' Only when both port boxes are non-blank after trimming can the function exit with errSw
        ' 0. If either is blank, control falls through to ChkErr, which also sets errSw to 1.
        If txtRS232C.Text.Trim().Length <> 0 AndAlso txtRS232CS.Text.Trim().Length <> 0 Then
            If txtJkoumoku_0.Text = "" Then GoTo ChkErr
            If txtJkoumoku_1.Text = "" Then GoTo ChkErr
            If txtJkoumoku_2.Text = "" Then GoTo ChkErr
            If txtJkoumoku_3.Text = "" Then GoTo ChkErr
            If txtJkoumoku_4.Text = "" Then GoTo ChkErr
            If txtJkoumoku_5.Text = "" Then GoTo ChkErr
            If txtJkoumoku_6.Text = "" Then GoTo ChkErr
            If txtTitle_0.Text = "" Then GoTo ChkErr
            If txtTitle_1.Text = "" Then GoTo ChkErr
            If txtTitle_2.Text = "" Then GoTo ChkErr
            If txtTitle_3.Text = "" Then GoTo ChkErr

            Exit Function
        End If

ChkErr:
        errSw = 1


    End Function

    '*******************************************************************************
    '*********************半角文字以外は入力されないロジック************************
    '*******************************************************************************
    Private Sub txtRS232C_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRS232C.KeyPress, txtRS232CS.KeyPress
        ' Shared by both port boxes: each typed character is replaced by whatever
        ' Proc_Input_Number_Only returns for it.
        e.KeyChar = Module_Panda.Proc_Input_Number_Only(e.KeyChar)
    End Sub


    ''' <summary>
    ''' Swaps PressedImage and NormalImage only when Tag differs from ChgKbn, then stores ChgKbn in
    ''' Tag. Repeated calls with the same value therefore change nothing, and a call with the other
    ''' value swaps the images back.
    ''' </summary>
    Public Sub SSR_ImageChg(ByVal OptionCtl As GrapeCity.Win.Buttons.GcShapeButton, ByVal ChgKbn As Short)
        '***SSリボンボタン関連イメージ入れ替え処理***

        Dim w_Img1 As System.Drawing.Image
        Dim w_Img2 As System.Drawing.Image

        With OptionCtl


            ' Both images are read before any assignment, because the swap overwrites NormalImage.
            w_Img1 = .PressedImage
            w_Img2 = .NormalImage

            If OptionCtl.Tag <> ChgKbn Then

                .PressedImage = w_Img2
                .Image = w_Img1
                .DefaultImage = w_Img1
                .NormalImage = w_Img1
                .HoverImage = w_Img1
                OptionCtl.Tag = ChgKbn

            End If

        End With

    End Sub

    '*******************************************************************************
    '*****************数値は全て999以内で定義*******************
    '*******************************************************************************
    Private Sub txtRS232C_Validated(sender As System.Object, e As System.EventArgs) Handles txtRS232C.Validated, txtRS232CS.Validated
        ' Runs only on numeric text and clamps it to 1 to 999. CInt then rounds half to even, so
        ' "1500" becomes 999, "0" becomes 1, "12.7" becomes 13 and "2.5" becomes 2.
        Dim w_obj As GrapeCity.Win.Editors.GcTextBox = sender

        If IsNumeric(w_obj.Text) = True Then

            If CDbl(w_obj.Text) > 999 Then
                w_obj.Text = 999
            End If

            If CDbl(w_obj.Text) < 1 Then
                w_obj.Text = 1
            End If

            w_obj.Text = CInt(w_obj.Text)
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        '**********************
        '***このコードは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        '***初期化は InitializeComponent() 呼び出しの後で行ってください。

    End Sub

    ''' <summary>
    ''' Each row of column 0 in vaSpread1_5_Sheet1 must be either a single digit or 2 to 20 digits
    ''' without a leading zero. So "0" and "42" pass, while "07", "" and "4a" show message type 1
    ''' and return False at the first failing row.
    ''' </summary>
    Private Function fncNumberCheck() As Boolean

        With vaSpread1_5_Sheet1

            For i As Integer = 0 To vaSpread1_5_Sheet1.RowCount - 1

                If Not (System.Text.RegularExpressions.Regex.IsMatch(.Cells(i, 0).Text, "^[0-9]$")) And Not (System.Text.RegularExpressions.Regex.IsMatch(.Cells(i, 0).Text, "^[1-9][0-9]{1,19}$")) Then
                    Call modS0011.setMessage(1, "自由項目4のコードで、数値以外のデータが入力されています。" & vbCrLf & "変更してください。")
                    Return False
                End If

            Next
        End With

        Return True

    End Function

    ''' <summary>
    ''' Moves the save folder from filePath4 to the folder in txtDirname, writes the new path to the
    ''' ini file and closes the application. Any runtime error jumps to ERR_PROC, which also ends
    ''' the application.
    ''' </summary>
    Private Sub SSCommand1_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSCommand1_5.Click

        On Error GoTo ERR_PROC

        Call Module_USBKey.Check_USBKEY()

        Dim W_Path As String
        Dim W_Path1 As String
        Dim W_Dirname1 As String
        Dim f_sFolder As String

        ' A trailing backslash is added to both paths before comparing, so "C:\Data" and
        ' "C:\Data\" count as the same folder.
        If Strings.Right(filePath4, 1) <> "\" Then
            W_Path = filePath4 & "\"
        Else
            W_Path = filePath4
        End If

        If Strings.Right(txtDirname.Text, 1) <> "\" Then
            W_Path1 = txtDirname.Text & "\"
        Else
            W_Path1 = txtDirname.Text
        End If

        If W_Path = W_Path1 Then
            Call modS0011.setMessage(1, "保存先フォルダが変更されていません。")
            Exit Sub
        End If

        If System.IO.Directory.Exists(txtDirname.Text) = False Then
            Call modS0011.setMessage(1, "指定されたフォルダが存在しません。")
            Exit Sub
        End If

        ' Files anywhere below the target, including in subfolders, trigger the overwrite
        ' confirmation; an empty target skips it.
        If My.Computer.FileSystem.GetFiles(txtDirname.Text, FileIO.SearchOption.SearchAllSubDirectories).Count > 0 Then
            If modS0011.setMessage(2, "保存先のフォルダにファイルが存在します。" & vbCrLf & "同名のファイルが存在する場合、上書きされます。" & vbCrLf & "よろしいですか？") = False Then Exit Sub
        End If

        ' setMessage type 2 returns False when the user declines, which cancels the move before
        ' anything is closed or copied.
        If modS0011.setMessage(2, "保存フォルダを変更する場合、強制終了されます。" & vbCrLf & "よろしいですか？") = False Then Exit Sub

        ' All nine connections are closed before the source files are copied and deleted. They are
        ' not reopened, because the application ends afterwards.
        mCn1.Close()
        mCn2.Close()
        mCn3.Close()
        mCn4.Close()
        mCn5.Close()
        mCn6.Close()
        mCn7.Close()
        mCn8.Close()
        mCn9.Close()

        ' Overwrite is True, so same-named files in the target are replaced, as the earlier prompt
        ' warned.
        Call My.Computer.FileSystem.CopyDirectory(filePath4, txtDirname.Text, True)
        '' フォルダ内の全てのファイルを削除する
        For Each W_Path In My.Computer.FileSystem.GetFiles(filePath4, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            My.Computer.FileSystem.DeleteFile(W_Path)
        Next


        ' フォルダ内の全てのサブフォルダを削除する
        For Each W_Dirname1 In My.Computer.FileSystem.GetDirectories(filePath4, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            My.Computer.FileSystem.DeleteDirectory(W_Dirname1, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Next

        f_sFolder = Format$(txtDirname.Text, "")

        ' The new path is stored under SaveFolder/Save in alvotec.ini in the startup folder. The
        ' result of the write is not checked.
        If WritePrivateProfileString("SaveFolder", "Save", f_sFolder, Application.StartupPath & "\alvotec.ini") Then

        End If

        ' The application is ended on success as well, so it next starts with the path stored in
        ' the ini file.
        Call modS0011.setMessage(3, "保存フォルダの変更が完了しました。" & vbCrLf & "保存フォルダを変更したため、アプリケーションを終了します。")
        Call app_End()
        Exit Sub

ERR_PROC:
        ' Reached after a partial copy or delete too, and the application still ends.
        Call modS0011.setMessage(1, "保存先変更中にエラーが発生しました。")
        Call app_End()

    End Sub

    Private Sub frmS0011_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Form_Main is hidden each time this form is shown; nothing in this class shows it again.
        Form_Main.Hide()
    End Sub

    ''' <summary>
    ''' One handler serves all seven spreads. It cancels the sub-editor only for cells whose type is
    ''' NumberCellType, and leaves other cell types unchanged.
    ''' </summary>
    Private Sub vaSpread_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles vaSpread1_0.SubEditorOpening, vaSpread1_1.SubEditorOpening, vaSpread1_2.SubEditorOpening, vaSpread1_5.SubEditorOpening, vaSpread1_4.SubEditorOpening, vaSpread1_3.SubEditorOpening, vaSpread1_6.SubEditorOpening
        Dim ws As FarPoint.Win.Spread.FpSpread = CType(sender, FarPoint.Win.Spread.FpSpread)
        If TypeOf (ws.ActiveSheet.GetCellType(e.Row, e.Column)) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub
End Class
