Option Strict Off
Option Explicit On

''' <summary>
''' Converts database values that may be DBNull, Nothing or empty text into strings, decimals, longs
''' or formatted dates, returning the caller's default instead. It also wraps the folder and CSV
''' file pickers and a printer check. Every converter tests IsNullData first, so empty text counts
''' as missing.
''' </summary>
Module modFnc

    'Null（DBNull/Nothing/空文字）なら既定値を返す
    Private Function IsNullData(ByVal v As Object) As Boolean
        Return IsDBNull(v) OrElse v Is Nothing OrElse CStr(v) = ""
    End Function

    Public Function fncNullString(ByVal v As Object, ByVal def As String) As String
        If IsNullData(v) Then Return def
        Return CStr(v)
    End Function

    Public Function fncNullDataD(ByVal v As Object, ByVal def As Object) As Decimal
        ' Non-numeric text such as "abc" also returns def through CDec, so def must itself convert
        ' to a number.
        If IsNullData(v) OrElse Not IsNumeric(v) Then Return CDec(def)
        Return CDec(v)
    End Function

    Public Function fncNullDataL(ByVal v As Object, ByVal def As Object) As Long
        If IsNullData(v) OrElse Not IsNumeric(v) Then Return CLng(def)
        Return CLng(v)
    End Function

    Public Function fncNullDateS(ByVal v As Object, ByVal fmt As String, Optional ByVal def As String = "") As String
        If IsNullData(v) OrElse Not IsDate(v) Then Return def
        Return Format(CDate(v), fmt)
    End Function

    'フォルダ選択ダイアログ。キャンセル時は rc = 0 で "" を返す
    Public Function ShowFolderDialog(ByVal root As Object, ByRef rc As Integer, ByVal title As String) As String
        Using dlg As New FolderBrowserDialog
            Dim sf As Environment.SpecialFolder
            ' A root that does not parse as a SpecialFolder name or number leaves the dialog's own
            ' default root.
            If [Enum].TryParse(CStr(root), sf) Then dlg.RootFolder = sf
            dlg.Description = title
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.SelectedPath
        End Using
        ' rc is set to 0 only on cancel; on OK it keeps the value the caller passed in.
        rc = 0
        Return ""
    End Function

    'CSVファイル選択ダイアログ。キャンセル時は "" を返す
    Public Function OpenFileDialog(ByVal path As String, ByVal title As String) As String
        Using dlg As New System.Windows.Forms.OpenFileDialog
            dlg.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
            dlg.InitialDirectory = path
            dlg.Title = title
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
        End Using
        Return ""
    End Function

    'プリンタ確認。使えるプリンタが無ければメッセージを出して False
    Public Function fnc_PrinterChk() As Boolean
        Try
            ' An exception while reading the printer list is treated the same as having no usable
            ' printer.
            If Printing.PrinterSettings.InstalledPrinters.Count > 0 AndAlso New Printing.PrinterSettings().IsValid Then Return True
        Catch ex As Exception
        End Try
        setMessage(1, "通常使うプリンタが選択されていません。")
        Return False
    End Function

End Module
