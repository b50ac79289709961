''' <summary>
''' A dialog that edits a pitch and a lower and upper bound, which are copied from frmS003 when it
''' loads. The pitch can only be chosen from the fixed list, because typing in the combo box is
''' blocked. The OK button parses and checks the three values. Only when every check passes does it
''' write them back to frmS003 and close. The cancel button shares the same handler, skips the
''' checks and the write-back, and just closes.
''' </summary>
Public Class frmS0035

   
    '
    '   フォームロード
    '
    '　【引数】　　Object
    '            　EventArgs
    '　【戻り値】  なし
    '　【機能説明】
    '    
    Private Sub frmS0035_Load(sender As Object, e As EventArgs) Handles Me.Load

        'アイコン設定
        Me.Icon = New System.Drawing.Icon(GetIcon)
        Me.Text = GetFrmtitle()

        'コンボボックスセット
        With Combo1.Items
            ' These five values are the only pitches that the OK check accepts.
            .Add("0.1")
            .Add("0.5")
            .Add("1")
            .Add("5")
            .Add("10")
        End With

        '値の設定
        Me.Combo1.Text = frmS003.Text1_2.Text
        Me.Text1_3.Text = frmS003.Text1_3.Text
        Me.Text1_4.Text = frmS003.Text1_4.Text

    End Sub

    '
    '   閉じるボタン
    '
    '　【引数】　　Object
    '            　EventArgs
    '　【戻り値】  なし
    '　【機能説明】
    '    
    Private Sub SSRibbon1_0_Click(sender As Object, e As EventArgs) Handles SSRibbon1_0.Click, SSRibbon1_1.Click

        '閉じるボタン処理
        Dim objButton As GrapeCity.Win.Buttons.GcShapeButton '発信元オブジェクト
        objButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)

        'ただいまCALに入りました
        'USBKEYの接続確認
        Check_USBKEY()
        Dim ptichi As Decimal
        Dim y As Integer
        Dim k As Integer

        Dim w As Integer

        'カーソルをビジー状態にする
        Me.Cursor = Cursors.WaitCursor

        Dim blnKuuran As Boolean = False
        Try
            ' The values are parsed in order, so a failure leaves the later ones at 0. For
            ' example, a bad pitch also leaves y and k at 0.
            ptichi = Combo1.Text
            y = CInt(Me.Text1_3.Text)
            k = CInt(Me.Text1_4.Text)
        Catch ex As InvalidCastException
            ' 空欄は0のまま扱い、OK時は入力チェックで弾く
            blnKuuran = True
        End Try

        Select Case objButton.Name

            Case SSRibbon1_0.Name

                '入力チェック 
                If Not (ptichi = 0.1 Or ptichi = 0.5 Or ptichi = 1 Or ptichi = 5 Or ptichi = 10) Then
                    'Not (Not 0は０でない　ptichiが 0,1でもなく0,5でもなく1でもない以外)=ptichiが０.１または0.5またはは1の時はfalse
                    'or   ptichiが 1 以外の時はtrue
                    'or   ptichiが 5 以外の時はtrue        
                    'or   ptichiが 10 以外の時はtrue          
                    setMessage(1, "ピッチの値が正しくないです。")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' The flag collects every rule; any one of them rejects the input. The rules: the
                ' range k - y must be at least the pitch, 0 <= y < 100, 0 < k <= 100, pitch is not
                ' 0, every field parsed, and y < k. For example, y = 0, k = 1 and pitch 5 fail
                ' because 1 < 5.
                w = 0
                If (k - y) < ptichi Then
                    w = 1
                End If
                If y < 0 Or y >= 100 Then
                    w = 1
                End If
                If k > 100 Or k <= 0 Then
                    w = 1
                End If
                If ptichi = 0 Then
                    w = 1
                End If
                If blnKuuran Then
                    w = 1
                End If
                If y >= k Then
                    w = 1
                End If

                If w = 1 Then
                    setMessage(1, "正しくない値が入力されています。")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                '数値を取得
                frmS003.Text1_2.Text = Combo1.Text
                frmS003.Text1_3.Text = Me.Text1_3.Text
                frmS003.Text1_4.Text = Me.Text1_4.Text

            ' Cancel falls through to the shared close without touching frmS003.
            Case SSRibbon1_1.Name

        End Select

        'カーソルを元に戻す
        Me.Cursor = Cursors.Default

        Me.Close() '終了ボタン

    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo1.KeyPress

        ' A typed key is never an empty string, so every keystroke becomes Chr(0). This leaves
        ' selection from the list as the only way to change the pitch.
        If CStr(e.KeyChar) <> "" Then
            e.KeyChar = Chr(0)
        End If

    End Sub

End Class
