' Changes the database structure using a copy-then-restore sequence, and renumbers ソフトNo values in
' one table through an ADODB recordset. StructureUpdate runs its helpers in a fixed order: clear
' any old copy, make a copy, connect, then create tables and fields. Afterwards it either deletes
' the copy or restores from it.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class Form_DatabaseUpdate
    Inherits System.Windows.Forms.Form
#Region "更新処理関数（処理に直接関係あるもの）"
    '-------------------------------------------------------------------------------
    '   データベースの構造を変更する
    '   (引数)   なし
    '   (戻値)   True:=正常終了  False:=エラー
    '   2008.10.21
    '-------------------------------------------------------------------------------
    Private Function StructureUpdate() As Boolean
        ' The result stays False unless every step succeeds. A nonzero setConect result returns
        ' False with the copy left in place and no restore run.
        StructureUpdate = False
        '   選別SH50
        DeleteSrcTable()
        If (CopySrcTable()) Then
            If (setConect() = 0) Then
                If (CreateTableAndField()) Then
                    ' The connection is closed before DeleteSrcTable or RestoreSrcTable runs, on
                    ' both branches.
                    closeConect()
                    DeleteSrcTable()
                    StructureUpdate = True
                Else
                    closeConect()
                    RestoreSrcTable()
                End If
            End If
        End If
    End Function
#End Region
    '------------------------------------------------------------------
    '   ソフトNoをコピーする
    '   (戻値)   True:=正常終了  False:=エラー
    '------------------------------------------------------------------
    Private Function UpdateSoftNo(ByRef CN As ADODB.Connection, ByRef sTable As String, softNo As Integer, nMaxSoftNo As Integer) As Boolean

        Dim RS As ADODB.Recordset
        Dim sSQL As String

        RS = New ADODB.Recordset

        Console.WriteLine(sTable)
        ' Table names containing QRコード skip the update and return True, and this check comes
        ' before the 検索 check.
        If (sTable.IndexOf("QRコード") >= 0) Then
        Else
            If (sTable.IndexOf("検索") >= 0) Then Return True
            Try
                ' For example, with nMaxSoftNo 5 and softNo 2, every row with ソフトNo 5 becomes 2.
                ' Any error ends the loop and returns False, and rows already updated stay changed.
                sSQL = String.Format("SELECT ソフトNo FROM [{0}] WHERE ソフトNo={1} ORDER BY サンプルNo ASC;", sTable, nMaxSoftNo)
                RS.Open(sSQL, CN, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic, CommandTypeEnum.adCmdText)
                Do Until RS.EOF
                    RS.Fields("ソフトNo").Value = softNo
                    RS.Update()
                    RS.MoveNext()
                Loop
            Catch ex As Exception
                Return False
            Finally
                ' State is a bit mask, so the And test closes the recordset only when it is open,
                ' whether the loop finished or threw.
                If (RS.State And ObjectStateEnum.adStateOpen) <> 0 Then RS.Close()
            End Try
        End If

        Return True
    End Function
End Class
