' Helpers for this class that turn device byte buffers into numbers and text, parse strings
' leniently, and gate CSV saving of measurement results. The byte readers decode at an offset in a
' chosen byte order, and the text reader decodes fixed-length Shift-JIS fields. The string parsers
' give 0 instead of failing. SaveCSV writes only when CSV save mode is on.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Microsoft.VisualBasic.ControlChars
Imports System.Runtime.InteropServices

Partial Public Class Class_kokuryu

#Region "機能 プロパティ "

    '機能(ソフト)番号

    '試料(サンプル)番号

#End Region

#Region "機能 デバイス用 "

    '----------------------------------------------------------------------------
    '   機能      : ２バイトデータをGet
    '
    '   返値      : 値
    '   機能説明  : ２バイトデータを取得する
    '
    '   備考      : none
    '----------------------------------------------------------------------------
    Function ByteToUInt16(ByRef buf() As Byte, nStartPos As Integer, Optional bBigEndian As Boolean = False) As UInt16

        ' BitConverter reads in the host's byte order, so only the big-endian case copies the
        ' bytes reversed into a scratch array.
        If bBigEndian Then
            'ビックエンディアンの場合
            Dim bArray(2) As Byte
            ' Example: buf = 12 34 (hex) with bBigEndian gives bArray = 34 12, read as 0x1234 =
            ' 4660.
            bArray(0) = buf(nStartPos + 1)                      '逆順にコピー
            bArray(1) = buf(nStartPos + 0)
            ByteToUInt16 = BitConverter.ToUInt16(bArray, 0)     '数値変換
        Else
            'リトルエンディアンの場合
            ByteToUInt16 = BitConverter.ToUInt16(buf, nStartPos)  'リバース不要
        End If

    End Function

    '----------------------------------------------------------------------------
    '   機能      : ４バイトデータをGet
    '
    '   返値      : 数値
    '   機能説明  : ４バイトデータを取得する
    '
    '   備考      : none
    '----------------------------------------------------------------------------
    Function ByteToInt32(ByRef buf() As Byte, nStartPos As Integer, Optional bBigEndian As Boolean = False) As Integer
        '符号あり整数
        If bBigEndian Then
            'ビックエンディアンの場合
            Dim bArray(4) As Byte
            ' Example: 00 00 01 02 reversed to 02 01 00 00 reads as 258; a leading byte of 80 or
            ' more gives a negative value.
            bArray(0) = buf(nStartPos + 3)                      '逆順にコピー
            bArray(1) = buf(nStartPos + 2)
            bArray(2) = buf(nStartPos + 1)
            bArray(3) = buf(nStartPos + 0)
            ByteToInt32 = BitConverter.ToInt32(bArray, 0)       '数値変換
        Else
            'リトルエンディアンの場合
            ByteToInt32 = BitConverter.ToInt32(buf, nStartPos)  'リバース不要
        End If

    End Function

    '----------------------------------------------------------------------------
    '   機能      : 文字列データをGet
    '
    '   Ret       : 値
    '   機能説明  : 文字列データを取得する
    '
    '   備考      : none
    '----------------------------------------------------------------------------
    Function ByteToStr(ByRef buf() As Byte, nStartPos As Integer, len As Integer) As String

        Dim s As String

        s = ""
        ' A field whose first byte is null is returned as an empty string without decoding the
        ' remaining len bytes.
        If buf(nStartPos) <> &H0 Then
            'フォーマット
            s = System.Text.Encoding.GetEncoding("shift-jis").GetString(buf, nStartPos, len)
            '末尾のスペース、終端ヌルをカットする
            s = s.TrimEnd(vbNullChar, " ")
        End If

        ByteToStr = s
    End Function

#End Region

#Region "機能 文字列数値変換  "

    '----------------------------------------------------------------------------
    '   機能      : 文字列を数値(Double)に変換する
    '
    '   返値      : 数値
    '   機能説明  :
    '
    '   備考      :  none
    '----------------------------------------------------------------------------
    Function StrToDbl(ByRef s As String) As Double
        Dim ret As Double

        ' TryParse uses the current culture, so a decimal comma or point depends on the machine
        ' settings.
        If Not Double.TryParse(s, ret) Then
            ret = 0
        End If

        ' Text such as "NaN" can parse to NaN, which is mapped to 0; infinities pass through
        ' unchanged.
        If Double.IsNaN(ret) Then
            ret = 0
        End If

        StrToDbl = ret
    End Function

    '----------------------------------------------------------------------------
    '   機能      : 文字列を数値(Integer)に変換する
    '
    '   返値      : 数値
    '   機能説明  :
    '
    '   備考      :  none
    '----------------------------------------------------------------------------
    Function StrToInt(ByRef s As String) As Integer
        Dim ret As Integer

        ' Decimals ("3.5") and out-of-range text ("3000000000") fail here and give 0, not a
        ' rounded or clipped value.
        If Not Integer.TryParse(s, ret) Then
            ret = 0
        End If

        StrToInt = ret
    End Function

    '----------------------------------------------------------------------------
    '   機能      : 文字列を数値(Long)に変換する
    '
    '   返値      : 数値
    '   機能説明  :
    '
    '   備考      :  none
    '----------------------------------------------------------------------------
    Function StrToLong(ByRef s As String) As Long
        Dim ret As Long

        ' Empty or Nothing input also gives 0, so 0 cannot be told apart from a parse failure.
        If Not Long.TryParse(s, ret) Then
            ret = 0
        End If

        StrToLong = ret
    End Function

#End Region

#Region "CSV出力 "
    Function SaveCSV(MeasureDateTime As Date) As Boolean

        If MeasureDataCSVSaveMode Then

            ' The record is keyed by m_nBeishu plus the software and sample numbers, converted
            ' with CInt.
            SaveCSV = SaveCSVCurrentSokutei(m_nBeishu, CInt(m_nSoftNo), CInt(m_nSampleNo), MeasureDateTime)

        Else

            ' With CSV saving turned off, the call reports success so callers do not treat it as
            ' an error.
            SaveCSV = True

        End If


    End Function

#End Region


End Class
