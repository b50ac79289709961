' Writes the currently selected QR code to a PNG file in MeasureDataQRimageFolder, and declares
' module-level structures and arrays for the rest of modS001. QRimageAutuSave gets the QR index
' from getQRコード選択 and turns it into text and a character set with GetQRCodeString. It then encodes
' that text with ZXing and saves the image under a name built from cmdsw1, the sample number and
' today's date. The structures hold data only, and the sv_ arrays have no elements until they are
' sized with ReDim.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modS001

    'QRコード画像ファイル自動保存
    Public Sub QRimageAutuSave()
        'QRコードイメージフォルダの存在確認
        If Not System.IO.Directory.Exists(MeasureDataQRimageFolder) Then
            System.IO.Directory.CreateDirectory(MeasureDataQRimageFolder)
        End If

        Dim strScanCharacterSet As String = String.Empty
        Dim intQRnum As Integer = 0
        Dim OutQRbitmap As Bitmap
        Dim scanWriter As ZXing.BarcodeWriter


        '現在設定されているQRコードを取得する。
        If Not getQRコード選択(cmdsw1, intQRnum) Then
            intQRnum = 0
        End If

        Dim strQRdata As String
        ' strScanCharacterSet is passed in here and later set as the encoder's CharacterSet. An
        ' empty QR string ends the method before any bitmap is created.
        strQRdata = GetQRCodeString(cmdsw1, intQRnum, frmMainSokutei.dic分類, strScanCharacterSet)

        If strQRdata = String.Empty Then Exit Sub

        scanWriter = New ZXing.BarcodeWriter

        ' 何も指定しなかった場合の書式は QR_CODE
        scanWriter.Format = ZXing.BarcodeFormat.QR_CODE

        ' 複数の値をまとめてセットする
        scanWriter.Options = New ZXing.QrCode.QrCodeEncodingOptions() With { _
            .DisableECI = True, _
            .CharacterSet = strScanCharacterSet, _
            .Width = 300, _
            .Height = 300 _
        }


        OutQRbitmap = scanWriter.Write(strQRdata)
        Try

        Dim Filepath As String = String.Empty 'ファイルPath
        ' A cmdsw1 of 0 gives the prefix W and 1 gives B. For sample text "42", index 0 and cmdsw1
        ' 0, the name is W000042_yyyyMMdd_QR1.png. CInt throws on text that is not a number, and
        ' Finally still disposes the bitmap.
        Select Case cmdsw1
            Case 0
                Filepath = String.Format("{0}\W{1:000000}_{2}_{3}.png", MeasureDataQRimageFolder, CInt(frmMainSokutei.txtSampleno.Text), Now.ToString("yyyyMMdd"), "QR" & CStr(intQRnum + 1), False, System.Text.Encoding.GetEncoding("shift_jis"))
            Case 1
                Filepath = String.Format("{0}\B{1:000000}_{2}_{3}.png", MeasureDataQRimageFolder, CInt(frmMainSokutei.txtSampleno.Text), Now.ToString("yyyyMMdd"), "QR" & CStr(intQRnum + 1), False, System.Text.Encoding.GetEncoding("shift_jis"))
        End Select
        ' The same sample, day and index give the same name, so a later save replaces the earlier
        ' file.
        ' GDI+ opens the file itself, where MONO_IOMAP does not reach: give it the platform's separators.
        Filepath = Filepath.Replace("\"c, IO.Path.DirectorySeparatorChar)
        OutQRbitmap.Save(Filepath, System.Drawing.Imaging.ImageFormat.Png)
        Finally
            ' The bitmap is released here even when building the name or saving the file throws.
            OutQRbitmap.Dispose()
        End Try
    End Sub

    ''データ編集
    Public Structure typDataKeysv
        Dim SOFTNO As Integer '作業用ソフト№
        Dim SAMPLENO As Integer '作業者名コード
    End Structure
    ''' <summary>
    ''' It is declared at module level, so every caller of modS001 shares this one value.
    ''' </summary>
    Public sv_typDataKey As typDataKeysv

    ''' <summary>
    ''' typKDatasv, typKDatar and typKDatal have the same fields but are separate types, so a value
    ''' of one must be copied field by field into another.
    ''' </summary>
    Public Structure typKDatasv
        Dim Haba As Integer
        Dim Koumoku As String
        Dim Ichi As Integer
    End Structure

    Public Structure typKDatar
        Dim Haba As Integer
        Dim Koumoku As String
        Dim Ichi As Integer
    End Structure

    Public Structure typKDatal
        Dim Haba As Integer
        Dim Koumoku As String
        Dim Ichi As Integer
    End Structure

    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until ReDim gives them a size.
    ''' </summary>
    Public sv_Kdatas() As typKDatasv
    Public sv_Kdatar() As typKDatar
    Public sv_Kdatal() As typKDatal

    Public Structure typKsData
        Dim Haba As Integer
        Dim Koumoku As String
    End Structure
    Public Structure typStData
        Dim Haba As Integer
        Dim Koumoku As String
    End Structure

    Public Structure typCSVData
        Dim strCsvData() As String
    End Structure

    '   各画面毎に使用

    Public Structure typMenuData
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure

    Public Structure typMenuData2
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure

    Public Structure typMenuData3
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure

    Public Structure typMenuData4
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure
    Public Structure typMenuData5
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure
    Public Structure typMenuData6
        Dim lngCode As String
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure
    Public Structure typMenuData8
        Dim intHinsyu1 As Integer
        Dim intHinsyu2 As Integer
        Dim intHinsyu3 As Integer
        Dim intHinsyu4 As Integer
        Dim sngKanzen1 As Decimal
        Dim sngKanzen2 As Decimal
        Dim sngKanzen3 As Decimal
        Dim sngKanzen4 As Decimal
        Dim sngTanpaku1 As Decimal
        Dim sngTanpaku2 As Decimal
        Dim sngTanpaku3 As Decimal
        Dim sngTanpaku4 As Decimal
    End Structure

    Public Structure typMenuData11
        Dim lngCode As Integer
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure
    Public Structure typMenuData12
        Dim lngCode As String
        Dim strMeisyou As String
        Dim blnsiyou As Boolean
    End Structure



    ''' <summary>
    ''' It has the same fields as typDataKeysv but is a separate type, so the two cannot be assigned
    ''' to each other.
    ''' </summary>
    Public Structure typDataKey
        Dim SOFTNO As Integer '作業用ソフト№
        Dim SAMPLENO As Integer '作業者名コード
    End Structure

End Module
