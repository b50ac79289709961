' Restores the form after a measurement run ends. UnLock_Kokuryu_Proc closes the recordsets for
' the finished measurement type, moves back to the row whose key pair was saved, and redraws that
' row's details and graphs. It then clears the measurement form references and flag and re-enables
' the controls through fncLockUnlock, which refuses to enable anything while a measurement flag is
' still set. Other handlers hide the main form when this one is shown, disable search inputs under
' blnJiyuuRendou, repaint the appraisal frame and block typing in the combo boxes.
Option Explicit On 

Imports S001.clsCharDatas
Imports S001.Class_Dictionary
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports GrapeCity.Win.Editors


Partial Public Class frmMainSokutei
    Inherits System.Windows.Forms.Form


    '****************************************************************
    '   [機能]  玄米計測結果の表示用変数の初期化を行う
    '   [返値]  なし
    '   [備考]
    '****************************************************************
    Public Sub UnLock_Kokuryu_Proc(bCancel As Boolean)
        Dim iret As Integer
        Dim i As Integer, j As Long, k As Long
        Dim rno As Short
        Dim bcndtn1 As Boolean, bcndtn2 As Boolean

        ' cmdsw1 picks the measurement type to redisplay. Shokumi_sokutei and unknown values only
        ' run the common reset after the Select.
        Select Case (cmdsw1)
            Case SokuteiBTNType.Kokuryumai_sokutei
                'データベースからレコードセットを取り出せない
                mRs2.Close()
                mRs3.Close()

                ' j and k hold the key pair shown before the run. The scan below moves
                ' svKey1/svKey2 forward until they equal this pair, trying at most lngWcount rows.
                j = svKey1
                k = svKey2
                bcndtn1 = (getMeisaiW = False)
                If bcndtn1 Then
                    For i = 1 To lngWcount
                        ' When the current keys match the saved pair, dspMeisaiW shows that row
                        ' and the loop stops. Otherwise both recordsets advance together, so their
                        ' rows stay aligned, and the keys are read again from mRs2.
                        bcndtn2 = (j = svKey1 And k = svKey2)
                        If bcndtn2 Then
                            Call dspMeisaiW(bCancel)
                            Exit For
                        Else
                            mRs2.MoveNext()
                            mRs3.MoveNext()

                            svKey1 = mRs2.Fields("TDW_Main.ソフトNo").Value
                            svKey2 = mRs2.Fields("TDW_Main.サンプルNo").Value
                        End If

                    Next i
                End If

                ' The saved pair is put back whether or not a match was found, so the graph lookup
                ' below uses the keys from before the run.
                svKey1 = j
                svKey2 = k
                ' The graph is drawn only when getGraphW returns False, the same convention as
                ' getMeisaiW above.
                bcndtn1 = (getGraphW(RsG1, RsG2, RsG3) = False)
                If bcndtn1 Then
                    Call dspGraphW(RsG1, RsG2, RsG3)
                End If

            Case SokuteiBTNType.Kokuryumai_Beikoku_Sokutei
                'データベースからレコードセットを取り出せない
                mRs4.Close()
                mRs5.Close()

                ' Same scan as the first case, using svKey3/svKey4, mRs4/mRs5 and lngBcount.
                j = svKey3
                k = svKey4
                bcndtn1 = (getMeisaiB = False)
                If bcndtn1 Then
                    For i = 1 To lngBcount
                        bcndtn2 = (j = svKey3 And k = svKey4)
                        If bcndtn2 Then
                            Call dspMeisaiB(bCancel)
                            Exit For
                        Else
                            mRs4.MoveNext()
                            mRs5.MoveNext()

                            svKey3 = mRs4.Fields("TDB_Main.ソフトNo").Value
                            svKey4 = mRs4.Fields("TDB_Main.サンプルNo").Value
                        End If

                    Next i
                End If

                svKey3 = j
                svKey4 = k

                bcndtn1 = (getGraphB(RsG1, RsG2, RsG3) = False)
                If bcndtn1 Then
                    Call dspGraphB(RsG1, RsG2, RsG3)
                End If

            Case SokuteiBTNType.Kokuryumai_Jyuusan_Sokutei
                'データベースからレコードセットを取り出せない
                mRsJ11.Close()
                ' Only mRsJ11 is advanced here, and the graph uses two result sets instead of
                ' three.
                j = svKey5
                k = svKey6

                bcndtn1 = (getMeisaiJ = False)
                If bcndtn1 Then
                    For i = 1 To lngJcount
                        bcndtn2 = (j = svKey5 And k = svKey6)
                        If bcndtn2 Then
                            Call dspMeisaiJ(bCancel)
                            Exit For
                        Else
                            mRsJ11.MoveNext()

                            svKey5 = mRsJ11.Fields("TDJ_Main.ソフトNo").Value
                            svKey6 = mRsJ11.Fields("TDJ_Main.サンプルNo").Value
                        End If
                    Next i
                End If

                svKey5 = j
                svKey6 = k
                bcndtn1 = (getGraphJ(RsG1, RsG2) = False)
                If bcndtn1 Then
                    Call dspGraphJ(RsG1, RsG2)
                End If

            Case SokuteiBTNType.Shokumi_sokutei

            Case Else
                ' なにもしない
        End Select

        ' blnKokuryuSokutei must be False before fncLockUnlock(True) runs, because its guard would
        ' otherwise exit without enabling anything.
        mFormSokutei = Nothing
        mFormSokuteiKomeKantei = Nothing

        blnKokuryuSokutei = False

        Call fncLockUnlock(True)

        Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '****************************************************************
    '   [機能]  フォームのコントロールの制御
    '   [返値]  なし
    '   [備考]
    '****************************************************************
    Private Sub fncLockUnlock(ByVal blnLock As Boolean, Optional ByVal intSyori As Short = 1 _
                              )

        ' Enabling is skipped while either measurement flag is True, but disabling (False) always
        ' goes through. intSyori is not read in the body.
        If blnLock = True And (blnKokuryuSokutei = True Or blnSyokumiSokutei = True) Then Exit Sub

        ' Every listed tab, ribbon button and option gets the same value, so they are locked or
        ' unlocked together.
        SSActiveTabs1.Enabled = blnLock

        SSActiveTabs2_Seimai.Enabled = blnLock

        SSActiveTabs2_Genmai.Enabled = blnLock

        SSActiveTabs3.Enabled = blnLock

        SSRibbon1_0.Enabled = blnLock
        SSRibbon1_1.Enabled = blnLock
        SSRibbon1_2.Enabled = blnLock
        SSRibbon1_3.Enabled = blnLock
        SSRibbon1_4.Enabled = blnLock
        SSRibbon1_6.Enabled = blnLock
        SSRibbon1_7.Enabled = blnLock

        Ssokuteibutton.Enabled = blnLock
        Shaishutubutton.Enabled = blnLock

        optSeiryu.Enabled = blnLock
        optZenryu.Enabled = blnLock
    End Sub


    Private Sub frmS001_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The main form is hidden once this form has been displayed.
        Call Form_Main.Hide()

        ' When blnJiyuuRendou is True, the item text boxes and search buttons are disabled so
        ' those fields cannot be edited.
        txtKoumoku2_0.Enabled = Not blnJiyuuRendou

        txtKoumoku3_0.Enabled = Not blnJiyuuRendou

        txtKoumoku4_0.Enabled = Not blnJiyuuRendou

        cmdKensaku1_1.Enabled = Not blnJiyuuRendou

        cmdKensaku1_2.Enabled = Not blnJiyuuRendou

        cmdKensaku1_3.Enabled = Not blnJiyuuRendou

    End Sub


    Private Sub Frame_玄米米鑑定_Paint(sender As Object, e As PaintEventArgs) Handles Frame_玄米米鑑定.Paint
        ' The frame is redrawn on every Paint using dic分類. The dates and judgement values are
        ' placed at fixed pixel offsets (200,16), (470,16) and 20.
        Call Draw_玄米米鑑定(Me.dic分類, e.Graphics, Me.n玄米米鑑定Page, False)
        Call 米鑑定_日付_Paint(Me.dic分類, e.Graphics, 200, 16)
        Call 食味計_日付_Paint(Me.dic分類, e.Graphics, 470, 16)
        Call 食味判定値_Paint(Me.dic分類, True, e.Graphics, 20)

    End Sub


    Private Sub ComboBox_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles _
        cmbKoumoku1_0.KeyPress, cmbKoumoku2_0.KeyPress, cmbKoumoku3_0.KeyPress, cmbKoumoku4_0.KeyPress, cmbHini.KeyPress,
        cmbHinsyu_0.KeyPress
        ' A Char always converts to a one-character string, so this test passes for every key.
        ' Each keystroke is replaced by Chr(0), which stops typing in these combo boxes.
        If e.KeyChar.ToString <> "" Then
            e.KeyChar = Chr(0)
        End If
    End Sub
End Class
