' Runs the main menu of the rice-quality database program. On load it stops a second running copy,
' checks the USB key and LAN, and probes the database with a query. If the probe fails it offers
' an update dialog, and it warns when free space on the data drive is low. One click handler
' routes every menu button. Each measurement mode first shows a modal warning dialog, then opens
' the measurement form only if FormOpenFlg is True afterwards, recording the chosen mode in cmdsw1
' and hiding this form. fnc_SoftVerUpChk moves data from underscore-prefixed .mdb files into the
' unprefixed set and adds the 画像裏 column to 初期値 when the probe shows it is missing.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports CP001
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win
Imports GrapeCity.Win.Buttons
Imports GrapeCity.Win.Editors.ComboList

Public Class Form_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared before each measurement warning dialog; the measurement form opens only if this is
    ''' True once that dialog closes.
    ''' </summary>
    Public FormOpenFlg As Boolean


#Region "API"
	'ディスク
	Private Structure ULARGE_INTEGER
		''' <summary>
		''' Holds the low 32 bits in a signed Integer, so bit 31 shows up as the sign.
		''' </summary>
		Dim LowPart As Integer 'The low-order 32 bits. 
		Dim HightPart As Integer 'The high-order 32 bits. 
	End Structure

	'ULARGE_INTEGERをDouble型に変換 
	Private Function ULARGE_INTEGER_DOUBLE(ByVal ui As ULARGE_INTEGER) As Double
		'摘要
		'64ビット整数のビットを持つ構造体を、Double型に変換します。 

		'戻り値 
		'変換結果（ULARGE_INTEGERがとり得る最大値は、18446744073709551616）をDouble型にすると情報が損じ、
		'別の数値を示す。（実際の値とは異なる）

		Dim high As Integer
		Dim low As Integer
		'上位の要素を (Int.MaxValue + 1) 単位の数に換算する
		high = ui.HightPart * 2
		low = ui.LowPart
		' Not Integer.MaxValue leaves only bit 31 set, so this tests whether the unsigned low word
		' is 2^31 or more.
		If (low And Not Integer.MaxValue) <> 0 Then
			'下位の最上位ビットが "1" の場合は、(Int.MaxValue + 1) 1単位分を上位側へ繰り上げる
			high += 1
		End If
		low = low And Integer.MaxValue
		' CDbl is applied before the multiply so the product is formed in Double, not Integer.
		Return low + high * (CDbl(Integer.MaxValue) + 1)
	End Function
#End Region	'ディスク

    '---------------------------------------------------------------------
    'フォームロード処理
    '---------------------------------------------------------------------
    Private Sub Form_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'メイン画面制御

		'二重起動チェック
		If System.Diagnostics.Process.GetProcessesByName( _
		System.Diagnostics.Process.GetCurrentProcess.ProcessName).GetUpperBound(0) > 0 Then
			'すでに起動していると判断する
			Call setMessage(1, "米品質管理データベースソフト2はすでに起動しています。")
			' GetUpperBound(0) > 0 means two or more processes share this process name, this one
			' included, so this copy closes itself.
			Me.Close()
			Me.Dispose()
			GC.Collect()
		Else
			'USBキーチェック 2017/02/09
			Call Init_USBKEY()
			'アイコン表示
			Me.Icon = New System.Drawing.Icon(getIcon())
			Me.Text = getFrmtitle()

			'アナライザーと食味値を計測するタイトル
			If mUsbMode = USB_MODE.KANTEI_UNIT Then
				'米品質データベースソフト2+という文字列表示
				Label2.Text = "米品質管理データベースソフト２+ x64"
				' The plus picture and the x64 title are shown only in KANTEI_UNIT mode.
				PicBox_Plus.Visible = True
			End If

			'ＬＡＮ確立チェック
			Call Class_LAN.Communication_CheckExistLAN()

			'データベース更新処理・・フォーム不可視なのでここに作成
			Dim blnErr As Boolean = False
			' Opening a query on 表示米鑑定受付番号 in row ID=1 is used as a probe: any exception, such as
			' a missing column or a failed connection, sets blnErr and triggers the update dialog
			' below.
			Try
				Call setConect()	'DB接続
				Dim myRec As New ADODB.Recordset
				myRec.Open("SELECT [表示米鑑定受付番号] FROM [初期値] WHERE ID=1;", mCn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic, ADODB.CommandTypeEnum.adCmdText)
			Catch ex As Exception
				blnErr = True
			Finally
				' Runs on success and failure alike, so the probe never leaves mCn1 open.
				Call closeConect()
			End Try
			'更新の必要あり（TRUEの場合）

			If blnErr = True Then
				'データベース更新画面を表示する
				Dim frmDBUP As New Form_DatabaseUpdate
				' Cancel closes the form instead of running on an older database layout.
				If frmDBUP.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
					'更新をキャンセルしてアプリを終了する
					Me.Close()
				End If
			End If

			'ハードディスク空き容量
			Call setConect()
			Dim drive As String
			' The first three characters of filePath5 are used as the drive root, so a path like
			' C:\data\x gives C:\. A path shorter than three characters makes Substring throw.
			drive = filePath5.Substring(0, 3)
			Dim n1 As Integer
			Dim n2 As Integer
			Dim n3 As ULong
			n1 = 0
			n2 = 0
			n3 = 0
			' n3 receives the value compared against the threshold below; all three outputs are
			' zeroed beforehand.
			GetDiskFreeSpaceEx(drive, n1, n2, n3)

			' Below 500,000,000 bytes a warning is shown; otherwise the label is cleared.
			If 500000000 > n3 Then
				Me.Label1.Text = "ハードディスクの容量が残り少なくなっています。"
			Else
				Me.Label1.Text = ""
			End If
			Me.Image1.Visible = True
		End If
	End Sub


    '---------------------------------------------------------------------
    'メイン画面メニュー押下処理
    '---------------------------------------------------------------------
    Private Sub SSRibbon_Menu_Click(sender As Object, e As EventArgs) Handles SSRibbon_Menu_7.Click, SSRibbon_Menu_6.Click, SSRibbon_Menu_4.Click, SSRibbon_Menu_3.Click, SSRibbon_Menu_2.Click, SSRibbon_Menu_1.Click, SSRibbon_Menu_0.Click
		' The key is checked before any menu action runs.
		Check_USBKEY()	'USBKEYチェック 2017/02/09

		' 宣言
		Dim ssm_ As GrapeCity.Win.Buttons.GcShapeButton = CType(sender, GrapeCity.Win.Buttons.GcShapeButton)
        Dim sn As String

        'カーソルをビジー状態に変更します
        Me.Cursor = Cursors.WaitCursor
        ' Reset so that only the warning dialog shown below can let the measurement path continue.
        FormOpenFlg = False
        ' Dispatch is by control Name, so renaming a button silently drops its case.
        Select Case ssm_.Name
            Case "SSRibbon_Menu_0"

                '玄米の場合
                With frmS0000
                    .Image_Genmai.Visible = True
                    .Image_Seimai.Visible = False
                    .Image_JyozoGenmai.Visible = False
                    .Image_Sonohoka.Visible = False

                    ' The text asks the user to fit the brown-rice disc and switch both
                    ' instruments to brown-rice mode before measuring.
                    .lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "玄米用円盤を取り付け" & vbCrLf & vbCrLf & "うるち玄米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。" & vbCrLf & vbCrLf & "食味計本体も玄米測定" & vbCrLf & vbCrLf & "に変更してください。"

                    ' Shown modally, then disposed and collected once it closes.
                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With
                ' False here means the user did not confirm the warning, so the cursor is restored
                ' and nothing opens.
                If FormOpenFlg = False Then
                    'カーソルを元に戻します
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    'カーソルをビジー状態に変更します
                    Me.Cursor = Cursors.WaitCursor
                    ' cmdsw1 records the chosen mode: 1 for this button, 0 for Menu_1, 2 for
                    ' Menu_6, 3 for Menu_7.
                    cmdsw1 = 1
                    frmMainSokutei.Show(Me)

                    '測定条件初期化
                    frmMainSokutei.Update()
                    ' This form is disabled and hidden while the measurement form it owns is open.
                    Me.Enabled = False
                    Me.Hide()
                End If

            Case "SSRibbon_Menu_1"


                '精米の場合
                With frmS0000
                    .Image_Genmai.Visible = False
                    .Image_Seimai.Visible = True
                    .Image_JyozoGenmai.Visible = False
                    .Image_Sonohoka.Visible = False

                    .lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "精米用円盤を取り付け" & vbCrLf & vbCrLf & "うるち精米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。" & vbCrLf & vbCrLf & "食味計本体も精米測定" & vbCrLf & vbCrLf & "に変更してください。"
                    .ShowDialog(Me)
                    .Dispose()
                    GC.Collect()
                End With
                If FormOpenFlg = False Then
                    'カーソルを元に戻します
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    'カーソルをビジー状態に変更します
                    Me.Cursor = Cursors.WaitCursor
                    cmdsw1 = 0
                    frmMainSokutei.Show(Me)

                    '測定条件初期化
                    frmMainSokutei.Update()
                    Me.Enabled = False
                    Me.Hide()
                End If

            Case "SSRibbon_Menu_2"

                '設定をクリックした時の処理
                frmMainSettei.Show(Me)
                Me.Enabled = False
                Me.Hide()

            Case "SSRibbon_Menu_3"
                '補修をクリックした時の処理
                frmHoshu.Show(Me)
                Me.Enabled = False
                Me.Hide()

            Case "SSRibbon_Menu_4"
                '終了をクリックした時の処理

                sn = "米品質管理データベースソフト2を終了します。" & vbCrLf & "よろしいですか？"

                ' App_End runs only when the user confirms the yes/no prompt.
                If setMessage(2, sn) = True Then
					'アプリケーション終了時にはUSBキーの掴みを消す 2018/03/01
					App_End()
				End If

			Case "SSRibbon_Menu_6"

				'醸造用玄米測定の場合
				With frmS0000

					.Image_Genmai.Visible = False
					.Image_Seimai.Visible = False
					.Image_JyozoGenmai.Visible = True
					.Image_Sonohoka.Visible = False

					.lblKeikoku.Text = "穀粒判別器本体に" & vbCrLf & vbCrLf & "玄米用円盤を取り付け" & vbCrLf & vbCrLf & "醸造用玄米測定モード" & vbCrLf & vbCrLf & "に変更して下さい。"

					.ShowDialog(Me)
					.Dispose()
					GC.Collect()
				End With
				If FormOpenFlg = False Then
					'カーソルを元に戻します
					Me.Cursor = Cursors.Default
					Exit Sub
				Else
					'カーソルをビジー状態に変更します
					Me.Cursor = Cursors.WaitCursor
					cmdsw1 = 2
					frmMainSokutei.Show(Me)

					'測定条件初期化 20180322
					frmMainSokutei.Update()
					Me.Enabled = False
					Me.Hide()
				End If

				'フェイス対応 2018/09/24
			Case "SSRibbon_Menu_7"
				'カーソルをビジー状態に変更します
				Me.Cursor = Cursors.WaitCursor
				' This mode skips the warning dialog and the FormOpenFlg check.
				cmdsw1 = 3
				frmMainSokutei.Show(Me)

				'測定条件初期化
				frmMainSokutei.Update()
				Me.Enabled = False
				Me.Hide()

		End Select
        'カーソルを元に戻します
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Has no Return statement, so the caller always receives 0.
    ''' </summary>
    Function fnc_SoftVerUpChk() As Short

        Dim cntB As New ADODB.Connection
        Dim cntB2 As New ADODB.Connection
        Dim cntW As New ADODB.Connection
        Dim cntW2 As New ADODB.Connection

        Dim adoRsB2 As New ADODB.Recordset
        Dim adoRsB22 As New ADODB.Recordset
        Dim adoRsW2 As New ADODB.Recordset
        Dim adoRsW22 As New ADODB.Recordset

        Dim strSQL As String
        ' The returned value is used as a prefix that is joined directly to the database file
        ' names.
        Dim fileName As String = fnc_getInifile()

            'V2.0.1.1　データベースファイルを移行する為　20160502
            If File.Exists(fileName & "_BData.mdb") = True And File.Exists(fileName & "_WData.mdb") = True And File.Exists(fileName & "_Master.mdb") = True Then
                ' When both the underscore set and the plain set exist, the search-layout tables
                ' are copied from the former into the latter, and then the underscore files are
                ' deleted.
                If File.Exists(fileName & "BData.mdb") = True And File.Exists(fileName & "WData.mdb") = True And File.Exists(fileName & "Master.mdb") = True Then
                    'tdb_検索のID採番を無くす。　ID検索の廃止

                    cntB = New ADODB.Connection
                    cntB.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & fileName & "_BData.mdb"
                    cntB.Open()

                    cntB2 = New ADODB.Connection
                    cntB2.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & fileName & "BData.mdb"
                    cntB2.Open()

                    cntW = New ADODB.Connection
                    cntW.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & fileName & "_WData.mdb"
                    cntW.Open()

                    cntW2 = New ADODB.Connection
                    cntW2.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & fileName & "WData.mdb"
                    cntW2.Open()

                    'Sta 追加 ID検索削除 20180130
                    cntB2.BeginTrans()
                    ' Both target databases run in transactions, so the delete and the inserts are
                    ' committed together.
                    cntW2.BeginTrans()

                    'TDB_検索 モード1
                    strSQL = "DELETE FROM TDB_検索;"
                    ' The target is emptied first, so running this again does not duplicate rows.
                    cntB2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

                    strSQL = "SELECT * FROM TDB_検索;"
                    ' A static cursor is used so RecordCount gives the real row count that drives
                    ' the loop.
                    adoRsB2.Open(strSQL, cntB, ADODB.CursorTypeEnum.adOpenStatic)
                    If adoRsB2.RecordCount > 0 Then
                        For ii = 1 To adoRsB2.RecordCount
                            ' The column list is ID plus 項目, 幅 and 位置 for 1 to 50, which makes 151
                            ' columns.
                            strSQL = "INSERT INTO TDB_検索 (ID "
                            For r = 1 To 50
                                strSQL = strSQL & ", 項目" & r
                                strSQL = strSQL & ", 幅" & r
                                strSQL = strSQL & ", 位置" & r
                            Next
                            strSQL = strSQL & " ) "

                            ' A NULL ID is written as 0.
                            strSQL = strSQL + "VALUES ( " & IIf(IsDBNull(adoRsB2.Fields("ID").Value) = True, 0, adoRsB2.Fields("ID").Value)
                            For r = 1 To 50
                                ' NULL text stays NULL. Other text is quoted with its single
                                ' quotes doubled, so ab'c becomes 'ab''c'.
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsB2.Fields("項目" & r).Value) = True, "NULL", "'" & Convert.ToString(adoRsB2.Fields("項目" & r).Value).Replace("'", "''") & "'")
                                ' NULL numbers become 0; other values are written unquoted.
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsB2.Fields("幅" & r).Value) = True, 0, adoRsB2.Fields("幅" & r).Value)
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsB2.Fields("位置" & r).Value) = True, 0, adoRsB2.Fields("位置" & r).Value)
                            Next
                            strSQL = strSQL + ");"

                            cntB2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

                            adoRsB2.MoveNext()
                        Next
                    End If

                    'TDW_検索 モード1
                    strSQL = "DELETE FROM TDW_検索;"
                    ' Same steps as for TDB_検索, applied to the WData pair.
                    cntW2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

                    strSQL = "SELECT * FROM TDW_検索;"
                    adoRsW2.Open(strSQL, cntW, ADODB.CursorTypeEnum.adOpenStatic)
                    If adoRsW2.RecordCount > 0 Then
                        For ii = 1 To adoRsW2.RecordCount
                            strSQL = "INSERT INTO TDW_検索 (ID "
                            For r = 1 To 50
                                strSQL = strSQL & ", 項目" & r
                                strSQL = strSQL & ", 幅" & r
                                strSQL = strSQL & ", 位置" & r
                            Next
                            strSQL = strSQL & " ) "

                            strSQL = strSQL + "VALUES ( " & IIf(IsDBNull(adoRsW2.Fields("ID").Value) = True, 0, adoRsW2.Fields("ID").Value)
                            For r = 1 To 50
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsW2.Fields("項目" & r).Value) = True, "NULL", "'" & Convert.ToString(adoRsW2.Fields("項目" & r).Value).Replace("'", "''") & "'")
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsW2.Fields("幅" & r).Value) = True, 0, adoRsW2.Fields("幅" & r).Value)
                                strSQL = strSQL + ", " & IIf(IsDBNull(adoRsW2.Fields("位置" & r).Value) = True, 0, adoRsW2.Fields("位置" & r).Value)
                            Next

                            strSQL = strSQL + ");"
                            cntW2.Execute(strSQL, , ADODB.CommandTypeEnum.adCmdText)

                            adoRsW2.MoveNext()
                        Next
                    End If

                    'Sta 追加 ID検索削除 20180130
                    cntB2.CommitTrans()
                    cntW2.CommitTrans()

                    ' All four connections are closed before the old files are deleted.
                    cntB.Close()
                    cntB2.Close()
                    cntW.Close()
                    cntW2.Close()

                    Try
                        ' If any delete fails, the user sees an error and the application ends.
                        File.Delete(fileName & "_BData.mdb")
                        File.Delete(fileName & "_WData.mdb")
                        File.Delete(fileName & "_Master.mdb")
                    Catch ex As Exception
                        Call setMessage(1, "エラーが発生しました。")
						' 2018/03/01
						App_End()
					End Try

                Else
                    ' Copy is called with overwrite False. If only some plain files exist, the
                    ' copy onto an existing one throws, which shows the error and ends the
                    ' application.
                    Try
                        File.Copy(fileName & "_BData.mdb", fileName & "BData.mdb", False)
                        File.Copy(fileName & "_WData.mdb", fileName & "WData.mdb", False)
                        File.Copy(fileName & "_Master.mdb", fileName & "Master.mdb", False)
                        File.Delete(fileName & "_BData.mdb")
                        File.Delete(fileName & "_WData.mdb")
                        File.Delete(fileName & "_Master.mdb")
                    Catch ex As Exception
                        Call setMessage(1, "エラーが発生しました。")
						' 2018/03/01
						App_End()
					End Try
                End If
            End If

        ' Schema upgrade for Master.mdb: a failed SELECT of 画像裏 is taken to mean the column is
        ' missing.
        If File.Exists(fileName & "Master.mdb") = True Then
            cntB = New ADODB.Connection
            cntB.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;data source=" & fileName & "Master.mdb"
            cntB.Open()

            'V2.0.1.0	フォント色
            Try
                adoRsB2.Open("SELECT 画像裏 FROM 初期値", cntB, ADODB.CursorTypeEnum.adOpenStatic)
                adoRsB2.Close()
            Catch ex As Exception
                ' The column is added as YesNo, and row ID=1 is set to Yes.
                cntB.Execute("ALTER TABLE 初期値 ADD 画像裏 YesNo")
                cntB.Execute("UPDATE 初期値 SET 画像裏=Yes WHERE ID=1")
            End Try

            cntB.Close()
        End If

    End Function


End Class
