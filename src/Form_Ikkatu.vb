''' <summary>
''' 穀粒判別器に溜まった測定データを一括受信し、1件ごとに新しいサンプルとして保存する。
''' </summary>
Public Class Form_Ikkatu

    ''' <summary>
    ''' Created in the constructor for the chosen rice type; Timer1_Tick opens and closes device
    ''' communication through this one instance.
    ''' </summary>
    Private Sokutei As Class_kokuryu
    Private m_nBeishu As Integer
    ''' <summary>
    ''' True only while Timer1_Tick is receiving. While it is set, FormClosing refuses to close the
    ''' form and the close button sends a cancel request instead.
    ''' </summary>
    Private m_bRun As Boolean

    Public Sub New(ByVal nBeishu As Integer)
        InitializeComponent()
        m_nBeishu = nBeishu
        Sokutei = New Class_kokuryu(nBeishu)
    End Sub

    Private Sub Form_Ikkatu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = New System.Drawing.Icon(GetIcon())
        Me.Text = GetFrmtitle()
        ' Load only enables the timer, so the receive itself runs on the first tick after Load
        ' returns.
        Timer1.Enabled = True
    End Sub

    Private Sub Form_Ikkatu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While receiving, every close request is refused, so the user has to cancel through the
        ' button first.
        If m_bRun Then e.Cancel = True
    End Sub

    '受信中は中止、終われば閉じる
    Private Sub SSRibbon_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSRibbon_Close.Click
        If m_bRun Then
            Label1.Text = "キャンセル中!!"
            ' Ikkatu_Proc checks m_bCancel once per record, so a cancel takes effect before the
            ' next record is processed, not during a save.
            m_bCancel = True
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes this a one-shot tick.
        Timer1.Enabled = False
        m_bRun = True
        Try
            Label1.Text = Ikkatu_Proc()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Console.WriteLine(ex.StackTrace)
            setMessage(1, "判別器にエラーが発生しました。")
            Label1.Text = "一括受信中にエラーが発生しました。" & vbCrLf & "途中まで受信したデータは残ります。"
        End Try
        ' This runs after a normal return and after a caught exception alike. m_bRun is then
        ' cleared and the button is relabelled, so the next click closes the form.
        Sokutei.Communication_End()
        m_bCancel = False
        m_bRun = False
        SSRibbon_Close.Text = "閉じる"
    End Sub

    ''' <summary>
    ''' 画面の米の種類と同じ測定データだけを、新しいサンプルNoに保存する。結果の文言を返す。
    ''' </summary>
    Private Function Ikkatu_Proc() As String
        Dim dd As New Dictionary(Of String, Class_Dictionary)
        Dim n As Integer = 0
        m_bCancel = False
        ' If either call fails, the loop is skipped, m_bCancel is still False and the error text
        ' is returned.
        If Sokutei.Communication_Start() AndAlso Sokutei.Ikkatu_Start(dd) Then
            For Each db As Class_Dictionary In dd.Values
                If m_bCancel Then Exit For
                n += 1
                Label1.Text = String.Format("{0}件中{1}件目を処理" & vbCrLf & "測定データの保存", dd.Count, n)
                ' Records of another rice type still count in n but are not saved. For example,
                ' with m_nBeishu 2 a record with 米の種類 "1" is skipped.
                If db("米の種類") = CStr(m_nBeishu) Then
                    ' Each case inserts a row first and then uses the updated record count as the
                    ' sample number, so the insert must come before SetSampleNo.
                    Select Case m_nBeishu
                        Case 1
                            frmMainSokutei.insDataB()
                            Sokutei.SetSampleNo(lngReccntB)
                        Case 2
                            frmMainSokutei.insDataW()
                            Sokutei.SetSampleNo(lngReccntW)
                        Case 3
                            frmMainSokutei.insDataJ()
                            Sokutei.SetSampleNo(lngReccntJ)
                    End Select
                    Sokutei.SetSoftNo(SOFTNO)
                    ' The first failed save ends the whole run, and records already saved are
                    ' kept.
                    If Not Sokutei.Data_Save(db, -1) Then Return "一括受信中にエラーが発生しました。" & vbCrLf & "途中まで受信したデータは残ります。"
                End If
                ' Lets the button click run between records so that m_bCancel can be set.
                DoEvents()
            Next
            If Not m_bCancel Then Return "一括受信完了しました。"
        End If
        ' If the cancel arrives during the last record's DoEvents, the loop ends normally but the
        ' check above is skipped, so the cancel text is returned here.
        If m_bCancel Then Return "一括受信をキャンセルしました。" & vbCrLf & "途中まで受信したデータは残ります。"
        Return "一括受信中にエラーが発生しました。" & vbCrLf & "途中まで受信したデータは残ります。"
    End Function

End Class
