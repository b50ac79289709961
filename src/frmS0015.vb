' Sets up a search form for rice inspection items. The constructor fills three integer-keyed
' lookup tables with lists of item names. The load handler sets check-box captions from shared
' strings and selects the second type option. Then, when getSiborikomi returns 0, it shows one
' panel and hides another, runs setControl and the name setup for the chosen rice kind, and closes
' that kind's recordset.
Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    Friend optSyubetu_2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend optSyubetu_3 As GrapeCity.Win.Buttons.GcRadioButton
    ''' <summary>
    ''' Controls sharing a numeric suffix, such as 1006, 1007, 1008, 1125 and 1126, each form a
    ''' group of an F and a T number editor, some with a label and a check box.
    ''' </summary>
    Private WithEvents imText1_F1000 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1008 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1008 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1008 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1008 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_T1007 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1007 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1007 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1007 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents imText1_T1006 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1006 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1006 As System.Windows.Forms.Label
    Friend WithEvents SSCheck1_1006 As GrapeCity.Win.Buttons.GcCheckBox
    Friend WithEvents SSRibbon1_7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents imText1_T1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1125 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_T1126 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents imText1_F1126 As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents Label1126 As System.Windows.Forms.Label
    Friend WithEvents Label1125 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each table maps an integer code to an array of item names. Hashtable.Add throws on a
    ''' repeated key, so each code may be added only once per table.
    ''' </summary>
    Private Hash_W As New Hashtable
    Private Hash_B As New Hashtable
    Private Hash_J As New Hashtable
    Private Hash_O As New Hashtable

    Public Sub New()
        InitializeComponent()

        ' Hash_W has no key 0, while Hash_B and Hash_J start at 0. Under key 1040, Hash_W holds 12
        ' names, Hash_B 13 and Hash_J 12.
        Hash_W.Add(1000, New String() {"中完全粒", "中粉状質粒", "中被害粒", "中着色粒", "中砕粒", "中異種異物"})
        Hash_W.Add(1020, New String() {"食味値", "タンパク質", "水分", "アミロース"})
        Hash_W.Add(1040, New String() {"完全粒", "胴割粒", "全粉状質粒", "半粉状質粒", "背腹白粒", "損傷粒", "その他被害粒", "部分着色粒", "全面着色粒", "砕粒", "異種", "異物"})
        Hash_W.Add(1080, New String() {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_W.Add(1100, New String() {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        ' Key 1122 holds the same five names in all three tables.
        Hash_W.Add(1122, New String() {"検量線番号", "機体番号", "ソフトNo", "総平均回数", "現平均回数"})

        Hash_B.Add(0, New String() {"主整粒", "主着色粒", "主死米", "主胴割粒", "主砕粒", "主白未熟", "主その他"})
        Hash_B.Add(1000, New String() {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
        Hash_B.Add(1020, New String() {"食味値", "タンパク質", "水分", "アミロース", "脂肪酸度"})
        Hash_B.Add(1040, New String() {"整粒", "乳白粒", "基部未熟粒", "背腹白粒", "青未熟粒", "その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})
        Hash_B.Add(1080, New String() {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_B.Add(1100, New String() {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        Hash_B.Add(1122, New String() {"検量線番号", "機体番号", "ソフトNo", "総平均回数", "現平均回数"})

        Hash_J.Add(0, New String() {"大整粒", "大胴割粒", "大その他", "心白率"})
        Hash_J.Add(1000, New String() {"中整粒", "中未熟粒", "中被害粒", "中死米", "中着色粒", "中胴割粒"})
        Hash_J.Add(1020, New String() {"食味値", "タンパク質", "水分", "アミロース", "脂肪酸度"})
        Hash_J.Add(1040, New String() {"心白整粒", "無心白整粒", "心白その他未熟粒", "青未熟粒", "無心白その他未熟粒", "砕粒", "その他被害粒", "青死米", "白死米", "全面着色粒", "部分着色粒", "胴割粒"})
        Hash_J.Add(1080, New String() {"長さ平均", "幅平均", "厚み平均", "白度平均"})
        Hash_J.Add(1100, New String() {"整粒長さ平均", "整粒幅平均", "整粒厚み平均", "整粒白度平均"})
        Hash_J.Add(1122, New String() {"検量線番号", "機体番号", "ソフトNo", "総平均回数", "現平均回数"})
    End Sub

    '現在のV.6.00では「完全粒」～「異物」まで登録しているが
    '試験機で実際に使うのは項目1～6に対応する「中完全粒」～「中異種異物」まで。
    Private Sub frmS0015_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim imDate1 As GrapeCity.Win.Editors.GcDate
        Me.Cursor = Cursors.WaitCursor

        ' The control name is built from the index, giving imDate1_0 to imDate1_3 inside
        ' SSPanel1_0.
        For i As Long = 0 To 3 '一般日付フリー入力項目4つ
            imDate1 = CType(SSPanel1_0.Controls("imDate1_" & i), GrapeCity.Win.Editors.GcDate)
        Next i

        ' These captions are read again from the shared strings on every load, so they follow
        ' whatever those strings hold at that moment.
        SSCheck1_12.Text = strJFreeDateN    '2013.02.12 ラベル表示内容変更
        SSCheck1_13.Text = strJSyousuu1N    '2013.02.12 ラベル表示内容変更
        SSCheck1_14.Text = strJSyousuu2N    '2013.02.12 ラベル表示内容変更
        SSCheck1_15.Text = strJkoumoku1
        SSCheck1_16.Text = strJkoumoku2
        SSCheck1_17.Text = strJkoumoku3
        SSCheck1_18.Text = strJkoumoku4

        ' The third option is cleared before the second is checked, so the form always opens with
        ' the second type chosen.
        optSyubetu_3.Checked = False
        optSyubetu_2.Checked = True

        ' The panel switch and name setup happen only when the result is 0. Otherwise panel
        ' visibility stays as designed and no recordset is closed here.
        If getSiborikomi() = 0 Then
            SSPanel1_0.Visible = True
            SSPanel1_2.Visible = False
            ' A cmdsw1 value outside 0 to 3 matches no case, so nothing is set up or closed.
            Select Case cmdsw1
                Case 0  '玄米

                    ' In every case, setControl runs first and the recordset is closed only after
                    ' the name setup has run.
                    setControl()    '画面制御
                    dspSiborikomi_W()  '調査項目名セット
                    mRs8.Close()
                Case 1  '精米

                    setControl()    '画面制御
                    dspSiborikomi_B()  '調査項目名セット
                    mRs9.Close()
                Case 2  '上新米

                    setControl()    '画面制御
                    dspSiborikomi_J()  '調査項目名セット
                    mRs109.Close()
                Case 3  'その他

                    setControl()            '画面制御
                    ' Unlike the other cases, this one passes its recordset to dspCombo as an
                    ' argument.
                    dspCombo(mRs209)        '調査項目名セット
                    mRs209.Close()
            End Select
        End If

        Me.Cursor = Cursors.Default
    End Sub

End Class
