' Runs the settings screen: it saves folder choices to an ini file in the startup folder, can move
' the data folder and then end the application, clamps numeric inputs, and edits which QR code
' items are output and in what order. The QR editing keeps its state in arQRKoumoku(type, QR
' number), where an item's sType of "" means it is available (Src list) and a numeric string is
' its position in the chosen (Dst) list. The Add and Delete buttons change sType and then rebuild
' both lists with SetQRCodeSrcDst. The Up and Down buttons swap list texts and then renumber sType
' from the list with UpdateArQrKoumoku. The radio buttons pick which arQRKoumoku slot is shown.
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors

Imports System.IO
Imports System.Text
Partial Public Class frmMainSettei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swaps a shape button's image set when ChgKbn differs from the value stored in Tag.
    ''' PressedImage becomes the old NormalImage, and every other slot becomes the old PressedImage.
    ''' Tag then records ChgKbn, so a repeat call with the same value does nothing, and a call with
    ''' a new value swaps the images back.
    ''' </summary>
    Sub SSR_ImageChg(ByVal OptionCtl As GcShapeButton, ByVal ChgKbn As Short)
        Dim wdefaultImage, wimage As Image

        With OptionCtl
            ' Both images are read before any assignment, so the swap uses the original pair and
            ' not a half-updated one.
            wimage = .PressedImage
            wdefaultImage = .NormalImage

            If OptionCtl.Tag <> ChgKbn Then    '現状と異なっている場合
                '印鑑画像でない場合不具合がある
                'バックアップイメージのほうに置き換える
                .PressedImage = wdefaultImage

                .Image = wimage
                .DefaultImage = wimage
                .NormalImage = wimage
                .HoverImage = wimage
                OptionCtl.Tag = ChgKbn
            End If
        End With

    End Sub
    'Option値が変わった時の画像入れ替え
    ''' <summary>
    ''' ＲＳ２３２Ｃ設定画面
    ''' </summary>
    Private Sub txtRS232C_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRS232C.Validated, txtRS232CS.Validated
        ' Shared by both RS232C text boxes. Numeric text is clamped to 1..999 and then rounded to
        ' a whole number by CInt; non-numeric text is left as typed. Examples: "1500" becomes
        ' "999", "0" or "0.4" becomes "1", "3.7" becomes "4".
        Dim vTextControl As GcTextBox = DirectCast(sender, GcTextBox)
        If IsNumeric(vTextControl.Text) Then
            If vTextControl.Text > 999 Then _
                vTextControl.Text = 999
            If vTextControl.Text < 1 Then _
                vTextControl.Text = 1
            vTextControl.Text = CInt(vTextControl.Text)
        End If
    End Sub
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "メインメニュー"
    ''' <summary>
    ''' Checks every row's column 0 cell and stops at the first bad one with a message and False. A
    ''' cell passes if it is a single digit 0-9, or 2 to 20 digits with no leading zero. So "0" and
    ''' "120" pass, while "05", "" and "1a" fail. A sheet with no rows returns True.
    ''' </summary>
    Private Function fncNumberCheck() As Boolean
        With vaSpread1_5_Sheet1
            For rr As Integer = 0 To vaSpread1_5_Sheet1.RowCount - 1
                If System.Text.RegularExpressions.Regex.IsMatch(.Cells(rr, 0).Text, "^[0-9]$") = False And _
                   System.Text.RegularExpressions.Regex.IsMatch(.Cells(rr, 0).Text, "^[1-9][0-9]{1,19}$") = False Then
                    '０～２０桁の数値チェック（最初の桁が０以外）
                    Call setMessage(1, "自由項目4のコードで、数値以外のデータが入力されています。" & vbNewLine & "変更してください。")
                    Return False
                End If
            Next rr
        End With
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Save button. It may relocate the data folder from filePath4 to txtDirname, then writes the
    ''' CSV and QR image folder settings. If the data folder moved, the application ends afterwards.
    ''' Otherwise it compares txtNewDBFolder the same way. Any exception ends the application.
    ''' </summary>
    Private Sub SSCommand1_5_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles SSCommand1_5.Click
        Dim strFileNames As String
        Dim rtn2 As Boolean
        Dim str2, str3, str4 As String
        Try
            Call Check_USBKEY()


            '------判定条件
            'メイン設定画面にて、[指定したフォルダに保存]にチェックを入れていない時は、
            'フォルダは作成せず、上記で作成した一時フォルダのデータを基にDBを作成します
            'DB作成対象フォルダはForm_Main画面にて、Form_Mainをインスタンス作成する
            'Form_Mainクラスの変数の初期値を条件とします。

            ''DB作成対象フォルダ
            If Strings.Right(filePath4, 1) <> "\" Then
                ' A trailing backslash is added to both paths before comparing, so "C:\Data" and
                ' "C:\Data\" count as the same folder.
                str2 = filePath4 & "\"
            Else
                str2 = filePath4
            End If
            ''画面の保存先フォルダ
            If Strings.Right(txtDirname.Text, 1) <> "\" Then
                str3 = txtDirname.Text & "\"
            Else
                str3 = txtDirname.Text
            End If
            ''
            If str2 <> str3 Then

                ' Relocation needs a target folder that already exists; this code never creates
                ' one.
                If Not System.IO.Directory.Exists(txtDirname.Text) Then
                    'フォルダが存在しない場合
                    Call setMessage(1, "指定されたフォルダが存在しません。")
                    Exit Sub
                End If

                '保存先フォルダに、ファイルが存在する場合は、
                'メッセージを表示
                Dim fileNames1 As System.Collections.ObjectModel.ReadOnlyCollection(Of String) =
                My.Computer.FileSystem.GetFiles(txtDirname.Text,
                                              Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories)

                ' The search is recursive, so a file in any subfolder of the target also triggers
                ' the overwrite confirmation. Declining leaves everything unchanged.
                If fileNames1.Count > 0 Then
                    If Not setMessage(2, "保存先のフォルダにファイルが存在します。" & vbNewLine & _
                        "同名のファイルが存在する場合、上書きされます。" & vbNewLine & "よろしいですか？") Then Exit Sub
                End If
                ' A second confirmation, because a successful relocation ends the application.
                If Not setMessage(2, "保存フォルダを変更する場合、強制終了されます。" & vbNewLine & "よろしいですか？") Then Exit Sub


                'フォルダを作成する場合
                'DBを閉じる（CSVファイルを上書き保存できるようにするため）
                mCn1.Close()
                mCn2.Close()
                mCn3.Close()
                mCn4.Close()
                mCn5.Close()
                mCn6.Close()
                mCn7.Close()

                '関連設定データDB
                mCn8.Close()
                mCn9.Close()

                'フォルダをコピーする
                My.Computer.FileSystem.CopyDirectory(filePath4, txtDirname.Text, True)

                ' By this point every connection has been closed and CopyDirectory (overwrite
                ' True) has copied the old folder into the target. Now each top-level file of the
                ' old folder is deleted, followed by each subfolder with its contents. filePath4
                ' itself remains as an empty folder.
                For Each strFileNames In My.Computer.FileSystem.GetFiles(filePath4, FileIO.SearchOption.SearchTopLevelOnly, "*.*")

                    My.Computer.FileSystem.DeleteFile(strFileNames)
                Next


                For Each strDirectory As String In My.Computer.FileSystem.GetDirectories(filePath4, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                    My.Computer.FileSystem.DeleteDirectory(strDirectory, FileIO.DeleteDirectoryOption.DeleteAllContents)

                Next


                'iniファイルに保存

                str4 = Format(txtDirname.Text, "")
                ' Records the new data folder under section SaveFolder, key Save.
                rtn2 = WritePrivateProfileString("SaveFolder", "Save", str4, Application.StartupPath & "\alvotec.ini")
            End If

            ' The CSV folder is validated even when no relocation happened. If it is missing the
            ' method exits here, but a relocation above has already been copied and written to the
            ' ini file.
            If Not System.IO.Directory.Exists(txtCSVAutoSaveSokutei.Text) Then
                'フォルダが存在しない場合
                Call setMessage(1, "指定されたフォルダが存在しません。")
                Exit Sub
            End If

            'iniファイルに保存
            'CSVの出力データ周り
            str4 = Format(txtCSVAutoSaveSokutei.Text, "")
            Call WritePrivateProfileString("CSVFolder", "Save", str4, Application.StartupPath & "\alvotec.ini")

            ' The auto-save mode is stored as "1" or "0" and mirrored into MeasureDataCSVSaveMode
            ' below.
            Call WritePrivateProfileString("CSVFolder", "Mode", IIf(gcchkCSVAutoSaveSokutei.Checked, "1", "0"), Application.StartupPath & "\alvotec.ini")

            ' The in-memory SingleCSVOutputBtn_Visible flag and the ini key BtnDisplay are always
            ' set together, so the current session and the next start agree.
            If gcchkCSVSaveBtnDisplay.Checked = True Then
                SingleCSVOutputBtn_Visible = True
                Call WritePrivateProfileString("CSVFolder", "BtnDisplay", "1", Application.StartupPath & "\alvotec.ini")
            Else
                SingleCSVOutputBtn_Visible = False
                Call WritePrivateProfileString("CSVFolder", "BtnDisplay", "0", Application.StartupPath & "\alvotec.ini")
            End If


            'プロパティへ更新後の設定を保存
            MeasureDateCSVSaveFolder = txtCSVAutoSaveSokutei.Text
            ' The in-memory CSV settings change only after the folder check passed and the ini
            ' keys were written.
            MeasureDataCSVSaveMode = IIf(gcchkCSVAutoSaveSokutei.Checked, 1, 0)

            ' The QR image folder follows the same pattern: check that it exists, write Save and
            ' Mode, then update the properties.
            If Not System.IO.Directory.Exists(txtQRimageSaveFolder.Text) Then
                'フォルダが存在しない場合
                Call setMessage(1, "指定されたフォルダが存在しません。")
                Exit Sub
            End If

            'iniファイルに保存
            'QR画像の出力データ周り
            str4 = Format(txtQRimageSaveFolder.Text, "")
            Call WritePrivateProfileString("QRimageFolder", "Save", str4, Application.StartupPath & "\alvotec.ini")

            Call WritePrivateProfileString("QRimageFolder", "Mode", IIf(gcchkQRimageAutoSaveSokutei.Checked, "1", "0"), Application.StartupPath & "\alvotec.ini")

            'プロパティへ更新後の設定を保存
            MeasureDataQRimageFolder = txtQRimageSaveFolder.Text
            MeasureDataQRimageSaveMode = IIf(gcchkQRimageAutoSaveSokutei.Checked, 1, 0)

            MessageBox.Show("設定を保存しました。")
            ' str2 and str3 still hold the normalized data-folder paths, so this is the same
            ' relocation test as above.
            If str2 <> str3 Then

                Call setMessage(3, "保存フォルダの変更が完了しました。" & vbNewLine & "保存フォルダを変更したため、アプリケーションを終了します。")

                ''アプリを終了する
                Call App_End()

            End If

            ' Reached only when the data folder was not relocated. str2 and str3 are reused to
            ' compare filePath4 with txtNewDBFolder instead.
            If str2 = str3 Then

                If Strings.Right(filePath4, 1) <> "\" Then
                    str2 = filePath4 & "\"
                Else
                    str2 = filePath4
                End If
                ''画面の保存先フォルダ
                If Strings.Right(txtNewDBFolder.Text, 1) <> "\" Then
                    str3 = txtNewDBFolder.Text & "\"
                Else
                    str3 = txtNewDBFolder.Text
                End If
                ''
                If str2 <> str3 Then

                    ' In this branch no files are copied; only the ini key is rewritten, and the
                    ' application ends.
                    If Not System.IO.Directory.Exists(txtNewDBFolder.Text) Then
                        'フォルダが存在しない場合
                        Call setMessage(1, "指定されたフォルダが存在しません。")
                        Exit Sub
                    End If

                    'iniファイルに保存

                    str4 = Format(txtNewDBFolder.Text, "")
                    rtn2 = WritePrivateProfileString("SaveFolder", "Save", str4, Application.StartupPath & "\alvotec.ini")
                End If

                ' str2 and str3 are unchanged since the previous test, so this repeats that
                ' condition.
                If str2 <> str3 Then

                    Call setMessage(3, "保存フォルダの変更が完了しました。" & vbNewLine & "保存フォルダを変更したため、アプリケーションを終了します。")

                    ''アプリを終了する
                    Call App_End()

                End If

            End If

        Catch ex As Exception

            ' Any failure, including one partway through copying or deleting, shows this message
            ' and ends the application.
            Call setMessage(1, "保存先変更中にエラーが発生しました。")

            ''アプリを終了する
            Call App_End()

        End Try
    End Sub

    ''' <summary>
    ''' The main form is hidden once this settings form is shown.
    ''' </summary>
    Private Sub frmS0011_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Form_Main.Hide()
    End Sub
#Region "Spread コンボボックス入力モード"
    ''' <summary>
    ''' SPREADが更新モード時にコンボボックスのみ入力可。　※コードは直接入力時は常に入力可。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub vaSpread_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles vaSpread1_0.SubEditorOpening, vaSpread1_1.SubEditorOpening, vaSpread1_2.SubEditorOpening, vaSpread1_5.SubEditorOpening, vaSpread1_4.SubEditorOpening, vaSpread1_3.SubEditorOpening, vaSpread1_6.SubEditorOpening
        ' Shared by seven sheets. Sub-editors are cancelled only for number cells, so other cell
        ' types such as combo boxes can still open theirs.
        Dim vSpreadControl As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)
        If TypeOf vSpreadControl.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub
#End Region
#Region "米検定項目チェック"
    ''' <summary>
    ''' Shared by five check boxes. The checked boxes are counted, and if all five are checked the
    ''' box just clicked is unchecked again, so at most four can be on. That uncheck raises the
    ''' event once more with a count of four, which changes nothing.
    ''' </summary>
    Private Sub chkKomeKanteiPrint_CheckedChanged(sender As Object, e As EventArgs) Handles chkKomeKanteiPrintSuibun.CheckedChanged, chkKomeKanteiPrintHakudo.CheckedChanged, chkKomeKanteiPrintAtumi.CheckedChanged, chkKomeKanteiPrintHaba.CheckedChanged, chkKomeKanteiPrintNagasa.CheckedChanged
        Dim vCheckBoxControl As GcCheckBox = DirectCast(sender, GcCheckBox)
        Dim iCheckedNum As Integer
        iCheckedNum = 0
        If chkKomeKanteiPrintNagasa.Checked Then iCheckedNum += 1
        If chkKomeKanteiPrintHaba.Checked Then iCheckedNum += 1
        If chkKomeKanteiPrintAtumi.Checked Then iCheckedNum += 1
        If chkKomeKanteiPrintHakudo.Checked Then iCheckedNum += 1
        If chkKomeKanteiPrintSuibun.Checked Then iCheckedNum += 1
        If iCheckedNum = 5 Then vCheckBoxControl.Checked = False
    End Sub
#End Region
#Region "QRCode"
    '米熟の検定結果ラジオボタン
    Private Sub gcrbQRCode1_CheckedChanged(sender As Object, e As EventArgs) Handles gcrbQRCode1.CheckedChanged
        ' CheckedChanged also fires on uncheck, so only the newly checked button rebuilds the
        ' lists. rbQRModeSeimai selects type 0 and rbQRModeGenmai type 1; QR buttons 1 to 3 select
        ' index 0 to 2.
        If gcrbQRCode1.Checked Then
            If rbQRModeSeimai.Checked Then Call SetQRCodeSrcDst(0, 0)
            If rbQRModeGenmai.Checked Then Call SetQRCodeSrcDst(1, 0)
        End If
    End Sub
    Private Sub gcrbQRCode2_CheckedChanged(sender As Object, e As EventArgs) Handles gcrbQRCode2.CheckedChanged
        If gcrbQRCode2.Checked Then
            If rbQRModeSeimai.Checked Then Call SetQRCodeSrcDst(0, 1)
            If rbQRModeGenmai.Checked Then Call SetQRCodeSrcDst(1, 1)
        End If
    End Sub
    Private Sub gcrbQRCode3_CheckedChanged(sender As Object, e As EventArgs) Handles gcrbQRCode3.CheckedChanged
        If gcrbQRCode3.Checked Then
            If rbQRModeSeimai.Checked Then Call SetQRCodeSrcDst(0, 2)
            If rbQRModeGenmai.Checked Then Call SetQRCodeSrcDst(1, 2)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both list boxes from arQRKoumoku(iKomeType, iQRCodeNo). Entries with an empty sName
    ''' are skipped entirely. The Src list gets entries whose sType is "". The Dst list gets entries
    ''' whose sType parses as an integer, ordered by DstSortComparer. An entry whose sType is
    ''' another non-empty string, such as "D", appears in neither list.
    ''' </summary>
    Private Sub SetQRCodeSrcDst(ByVal iKomeType As Integer, ByVal iQRCodeNo As Integer)
        Dim clsConvData As New List(Of clsQRCodeData)
        Dim i As Integer
        ' Layout is suspended while both lists are cleared and refilled, and resumed at the end.
        Me.gclbQRListSrc.SuspendLayout()
        Me.gclbQRListDst.SuspendLayout()
        Me.gclbQRListSrc.Items.Clear()
        Me.gclbQRListDst.Items.Clear()
        For Each clsElem As clsQRCodeData In arQRKoumoku(iKomeType, iQRCodeNo)
            If clsElem.sName <> "" Then 'コンボボックス項目名
                If clsElem.sType = "" Then 'Srcの場合のみ登録
                    Me.gclbQRListSrc.Items.Add(clsElem.sTitle)
                End If
                '登録す5る際のソート用に退避
                If Integer.TryParse(clsElem.sType, i) Then
                    clsConvData.Add(clsElem)
                End If
            End If
        Next
        'DstはType命名がINDEXのためSort可能
        clsConvData.Sort(New DstSortComparer)
        For Each clsElm As clsQRCodeData In clsConvData
            If Integer.TryParse(clsElm.sType, i) Then
                Me.gclbQRListDst.Items.Add(clsElm.sTitle)
            End If
        Next
        Me.gclbQRListSrc.ResumeLayout()
        Me.gclbQRListDst.ResumeLayout()
    End Sub

    Private Sub rbQRModeGenmai_CheckedChanged(sender As Object, e As EventArgs) Handles rbQRModeGenmai.CheckedChanged
        If rbQRModeGenmai.Checked Then
            If Me.gcrbQRCode1.Checked Then Call SetQRCodeSrcDst(1, 0)
            If Me.gcrbQRCode2.Checked Then Call SetQRCodeSrcDst(1, 1)
            If Me.gcrbQRCode3.Checked Then Call SetQRCodeSrcDst(1, 2)
        End If
    End Sub
    Private Sub rbQRModeSeimai_CheckedChanged(sender As Object, e As EventArgs) Handles rbQRModeSeimai.CheckedChanged
        If rbQRModeSeimai.Checked Then
            If Me.gcrbQRCode1.Checked Then Call SetQRCodeSrcDst(0, 0)
            If Me.gcrbQRCode2.Checked Then Call SetQRCodeSrcDst(0, 1)
            If Me.gcrbQRCode3.Checked Then Call SetQRCodeSrcDst(0, 2)
        End If
    End Sub

    ''' <summary>
    ''' Outputs the type and QR index from the radio buttons. If none in a group is checked, that
    ''' ByRef argument keeps its incoming value, so callers set 0 first.
    ''' </summary>
    Private Sub GetCurrentKomeTypeQRCodeButton(ByRef iKomeType As Integer, ByRef iQRCodeNo As Integer)
        If Me.rbQRModeGenmai.Checked Then iKomeType = 1
        If Me.rbQRModeSeimai.Checked Then iKomeType = 0
        If Me.gcrbQRCode1.Checked Then iQRCodeNo = 0
        If Me.gcrbQRCode2.Checked Then iQRCodeNo = 1
        If Me.gcrbQRCode3.Checked Then iQRCodeNo = 2
    End Sub

    ''' <summary>
    ''' Moves the selected Src item to the end of Dst. Every entry with the same title gets sType
    ''' set to the current Dst count; for example, with three items in Dst, sType becomes "3". The
    ''' lists are then rebuilt.
    ''' </summary>
    Private Sub gcbtnQRAdd_Click(sender As Object, e As EventArgs) Handles gcbtnQRAdd.Click
        Try
            If Me.gclbQRListSrc.SelectedIndex >= 0 Then
                Dim iKomeType, iQRCodeNo, iSelected As Integer
                Dim sSelectedTitle As String
                Dim checkData As List(Of clsQRCodeData)
                iKomeType = 0
                iQRCodeNo = 0
                iSelected = Me.gclbQRListSrc.SelectedIndex
                Call GetCurrentKomeTypeQRCodeButton(iKomeType, iQRCodeNo)
                sSelectedTitle = Me.gclbQRListSrc.SelectedItem.Text
                checkData = arQRKoumoku(iKomeType, iQRCodeNo)
                For i As Integer = 0 To checkData.Count - 1 Step 1
                    If checkData(i).sTitle = sSelectedTitle Then
                        'D追加時にTypeに対象リストの現在の数をセット(ary->ListのSelectIndex)
                        'Type定義は利用側で吸収し、0,1,2をコード追加時に置き換える。
                        checkData(i).sType = Me.gclbQRListDst.Items.Count.ToString
                    End If
                Next
                Call SetQRCodeSrcDst(iKomeType, iQRCodeNo)
                'Select状態を更新
                If Me.gclbQRListSrc.Items.Count > 0 Then
                    ' The previous Src index is kept if still valid, else it is clamped to the
                    ' last item. For example, index 4 with only four items left becomes 3.
                    Me.gclbQRListSrc.SelectedIndex = CType(IIf(Me.gclbQRListSrc.Items.Count > iSelected, iSelected, Me.gclbQRListSrc.Items.Count - 1), Integer)
                End If
            End If
        Catch ex As Exception
            ' Errors are only written to the console; the screen stays as it was at the failure.
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected Dst item to Src by clearing sType on every entry with that title. The
    ''' remaining entries keep their numbers, for example 0 and 2 after deleting 1. These still
    ''' parse, so they stay in Dst.
    ''' </summary>
    Private Sub gcbtnQRDelete_Click(sender As Object, e As EventArgs) Handles gcbtnQRDelete.Click
        If Me.gclbQRListDst.SelectedIndex >= 0 Then
            Dim iKomeType, iQRCodeNo, iSelected As Integer
            Dim sSelectedTitle As String
            iKomeType = 0
            iQRCodeNo = 0
            iSelected = Me.gclbQRListDst.SelectedIndex
            Call GetCurrentKomeTypeQRCodeButton(iKomeType, iQRCodeNo)
            sSelectedTitle = Me.gclbQRListDst.SelectedItem.Text
            For Each clsElem As clsQRCodeData In arQRKoumoku(iKomeType, iQRCodeNo)
                If clsElem.sTitle = sSelectedTitle Then
                    clsElem.sType = ""
                End If
            Next
            Call SetQRCodeSrcDst(iKomeType, iQRCodeNo)
            'Select状態を更新
            If Me.gclbQRListDst.Items.Count > 0 Then
                ' The selection stays at the same index in Dst, or at the new last item if the
                ' list got shorter.
                Me.gclbQRListDst.SelectedIndex = CType(IIf(Me.gclbQRListDst.Items.Count > iSelected, iSelected, Me.gclbQRListDst.Items.Count - 1), Integer)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first item cannot move up. The texts of the two neighbouring items are swapped in place
    ''' rather than the items moved, and the selection follows the moved text.
    ''' </summary>
    Private Sub gcbtnQRUp_Click(sender As Object, e As EventArgs) Handles gcbtnQRUp.Click
        If Me.gclbQRListDst.SelectedIndex > 0 Then
            Dim iSelected As Integer
            Dim sSelText, sUpText As String
            iSelected = Me.gclbQRListDst.SelectedIndex
            sSelText = Me.gclbQRListDst.Items(iSelected).Text
            sUpText = Me.gclbQRListDst.Items(iSelected - 1).Text
            Me.gclbQRListDst.Items(iSelected).Text = sUpText
            Me.gclbQRListDst.Items(iSelected - 1).Text = sSelText
            Me.gclbQRListDst.SelectedIndex = iSelected - 1

            ' The order lives only in the list box at this point, so sType is renumbered from it.
            Call UpdateArQrKoumoku()
        End If
    End Sub

    Private Sub gcbtnQRDown_Click(sender As Object, e As EventArgs) Handles gcbtnQRDown.Click
        ' The last item cannot move down; the swap mirrors gcbtnQRUp_Click.
        If Me.gclbQRListDst.SelectedIndex >= 0 AndAlso Me.gclbQRListDst.SelectedIndex < Me.gclbQRListDst.Items.Count - 1 Then
            Dim iSelected As Integer
            Dim sSelText, sDownText As String
            iSelected = Me.gclbQRListDst.SelectedIndex
            sSelText = Me.gclbQRListDst.Items(iSelected).Text
            sDownText = Me.gclbQRListDst.Items(iSelected + 1).Text
            Me.gclbQRListDst.Items(iSelected).Text = sDownText
            Me.gclbQRListDst.Items(iSelected + 1).Text = sSelText
            Me.gclbQRListDst.SelectedIndex = iSelected + 1

            Call UpdateArQrKoumoku()
        End If
    End Sub
    ''' <summary>
    ''' For the current slot's first MAX_QR_KOUMOKU entries, each one whose sType is not "D" gets
    ''' its title's position in Dst, or "" if absent. For example, Dst ["B","A"] gives B "0" and A
    ''' "1". This also closes the gaps left by Delete. The slot needs at least MAX_QR_KOUMOKU
    ''' entries, or indexing throws.
    ''' </summary>
    Private Sub UpdateArQrKoumoku()
        Dim iKomeType, iQRCodeNo As Integer
        iKomeType = 0
        iQRCodeNo = 0
        Call GetCurrentKomeTypeQRCodeButton(iKomeType, iQRCodeNo)
        Dim bIsNotSetType As Boolean
        Dim kmk As clsQRCodeData
        '比較の都合上D以外を削除
        For i As Integer = 0 To MAX_QR_KOUMOKU - 1
            kmk = arQRKoumoku(iKomeType, iQRCodeNo)(i)
            If kmk.sType <> "D" Then
                bIsNotSetType = True
                'Value-Listのインデックスキー一致
                For ii As Integer = 0 To Me.gclbQRListDst.Items.Count - 1
                    If kmk.sTitle = Me.gclbQRListDst.Items(ii).Text Then
                        kmk.sType = ii.ToString
                        bIsNotSetType = False
                        Exit For
                    End If
                Next
                If bIsNotSetType Then
                    kmk.sType = ""
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens Form_QRSettei modally for the currently selected QR index. It is disposed explicitly
    ''' because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub gcbtnQRSettei_Click(sender As Object, e As EventArgs) Handles gcbtnQRSettei.Click
        Dim formSettei As Form_QRSettei
        Dim iKomeType As Integer
        Dim iQrNo As Integer
        Call GetCurrentKomeTypeQRCodeButton(iKomeType, iQrNo)
        formSettei = New Form_QRSettei
        formSettei.QRNumber = iQrNo
        formSettei.ShowDialog(Me)
        formSettei.Dispose()
    End Sub

#End Region

#Region "保存先フォルダの変更"
    ''' <summary>
    ''' The form is disabled while the folder dialog is open. The text box changes only if a
    ''' non-empty folder comes back and RtnCode is still 1. Nothing is saved here; the Save button
    ''' writes it. strDirname is shared by all three folder buttons.
    ''' </summary>
    Private Sub cmdFolderSelectForCSV_Click(sender As Object, e As EventArgs) Handles cmdFolderSelectForCSV.Click
        '変更後の保存先が有効な場合 true 該当なしの場合False
        Dim RtnCode As Integer

        'フォームは無効化
        Me.Enabled = False
        RtnCode = 1
        '開くファイルの選択ダイアログを使って、ファイルを選択する
        strDirname = ShowFolderDialog(Environment.SpecialFolder.Desktop.ToString, RtnCode, "フォルダ選択")
        'ファイルの選択ダイアログは閉じた
        '自身を有効化
        Me.Enabled = True
        If strDirname <> "" And RtnCode = 1 Then
            txtCSVAutoSaveSokutei.Text = strDirname

        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the CSV button, but fills the QR image folder text box.
    ''' </summary>
    Private Sub cmdFolderSelectForQRimage_Click(sender As Object, e As EventArgs) Handles cmdFolderSelectForQRImage.Click
        '変更後の保存先が有効な場合 true 該当なしの場合False
        Dim RtnCode As Integer

        'フォームは無効化
        Me.Enabled = False
        RtnCode = 1
        '開くファイルの選択ダイアログを使って、ファイルを選択する
        strDirname = ShowFolderDialog(Environment.SpecialFolder.Desktop.ToString, RtnCode, "フォルダ選択")
        'ファイルの選択ダイアログは閉じた
        '自身を有効化
        Me.Enabled = True
        If strDirname <> String.Empty And RtnCode = 1 Then
            txtQRimageSaveFolder.Text = strDirname

        Else
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Same flow, filling txtNewDBFolder, which the Save button compares with filePath4.
    ''' </summary>
    Private Sub cmdFolderSelectForNewDB_Click(sender As Object, e As EventArgs) Handles cmdFolderSelectForNewDB.Click

        '変更後の保存先が有効な場合 true 該当なしの場合False
        Dim RtnCode As Integer

        'フォームは無効化
        Me.Enabled = False
        RtnCode = 1
        '開くファイルの選択ダイアログを使って、ファイルを選択する
        strDirname = ShowFolderDialog(Environment.SpecialFolder.Desktop.ToString, RtnCode, "フォルダ選択")
        'ファイルの選択ダイアログは閉じた
        '自身を有効化
        Me.Enabled = True
        If strDirname <> String.Empty And RtnCode = 1 Then
            txtNewDBFolder.Text = strDirname

        Else
            Exit Sub
        End If

    End Sub
#End Region

#Region "米質検定出力画面"
    ''' <summary>
    ''' Shared by both radio buttons. SSFrame2_3 is enabled only while gcrbKirikae_Kokuryu is
    ''' checked.
    ''' </summary>
    Private Sub gcrbKirikae_KomeKantei_CheckedChanged(sender As Object, e As EventArgs) Handles gcrbKirikae_KomeKantei.CheckedChanged, gcrbKirikae_Kokuryu.CheckedChanged
        If gcrbKirikae_Kokuryu.Checked Then
            SSFrame2_3.Enabled = True
        Else
            SSFrame2_3.Enabled = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' QRCode_Show follows the check box as soon as it changes, without waiting for the Save
    ''' button, and it is not written to the ini file here.
    ''' </summary>
    Private Sub chkDispQRCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkDispQRCode.CheckedChanged
        QRCode_Show = chkDispQRCode.Checked
    End Sub
End Class
