' Lets the user pick a folder and choose between two CSV outputs, then hands the work to
' frmMainIchiran. Loading clears strDirname, so a folder must be picked with SSRibbon2 before
' SSRibbon1_0 will output. SSRibbon1_1 shares the click handler and only closes the form.
Option Explicit On

Public Class frmS0012

    '*** 20160301 START 大阪対応 ***
    '＜frmS0012_Load＞
    '　処理概要   ：フォームロード処理
    '　引数       ：sender   - 呼び出し元
    '　　　　　　   e        - そのイベントに関連付けられているデータ
    '　戻り値     ：無し
    '　処理説明   ：画面表示時の初期化処理
    '
    Private Sub frmS0012_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()

        If CSVOutputFlag Then
            Label2.Text = "出力先："
        End If

        ' Cleared on each load so a folder from an earlier opening is not reused.
        strDirname = String.Empty

    End Sub
    '*** 20160301 END 大阪対応 ***

    '------------------------------------------------------------------------------
    'SSRibbon1_0クリック
    '------------------------------------------------------------------------------
    Private Sub SSRibbon1_0_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click

        Dim ActiveBtm = DirectCast(sender, GrapeCity.Win.Buttons.GcShapeButton)

        Cursor = Cursors.WaitCursor

        ' Only SSRibbon1_0 outputs; for SSRibbon1_1 the handler falls through and closes the form
        ' without a message.
        If ActiveBtm.Name = "SSRibbon1_0" Then
            If SSOption1_0.Checked = True Then
                ' cmdsw2 is set before the folder check, so it changes even when output is
                ' refused.
                cmdsw2 = 0
            Else
                cmdsw2 = 1
            End If

            ' Both an empty name and "0" count as no folder; the handler then returns and leaves
            ' the form open.
            If strDirname = "0" Or strDirname = "" Then
                Me.Enabled = False
                Dim msg As String = "フォルダが指定されていません。"
                setMessage(1, msg)
                Me.Enabled = True
                Cursor = Cursors.Default
                Exit Sub
            End If

            '一覧出力処理へ
            If SSOption1_0.Checked = True Then
                frmMainIchiran.outputCsvIchiranData()
            Else
                frmMainIchiran.outputCsvShousaiData()
            End If

        End If

        Cursor = Cursors.Default
        If ActiveBtm.Name = "SSRibbon1_0" Then MessageBox.Show("完了")
        Me.Close()
    End Sub
    '---------------------------------------------------------------------------
    'SSRibbon2クリック
    '---------------------------------------------------------------------------
    Private Sub SSRibbon2_Click1(sender As Object, e As EventArgs) Handles SSRibbon2.Click
        Me.Enabled = False
        Dim cdly As Integer = 1
        Dim strSelected As String = ShowFolderDialog(0, cdly, "フォルダ選択")
        Me.Enabled = True

        ' strDirname and Text1 change only for a non-empty name with cdly
        ' still 1.
        If strSelected <> String.Empty And cdly = 1 Then
            strDirname = strSelected
            Text1.Text = strDirname
        End If
    End Sub
    Private Sub frmS0012_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs however the form closes, whether after output or after SSRibbon1_1.
        DataFolder = String.Empty
    End Sub
End Class
