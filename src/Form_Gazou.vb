' Holds part of the image form's state: designer-declared carton option buttons and panels, public
' fields a caller sets to choose the mode, brand, sample and grain values, and private fields for
' the image count, an ADODB connection, start number, zoom, image arrays and column.
Imports ADODB
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form


    'Windows フォーム デザイナーで必要です。

    Friend WithEvents Option_Gazou_Carton_Crack As RadioButton
    Friend WithEvents Option_Gazou_Carton_Reflect As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents rbCartonBlue As RadioButton
    Friend WithEvents rbCartonWhite As RadioButton
    Friend WithEvents rbCartonBlack As RadioButton

    Public nRiceMode As Integer             'モード(1:品⇔比較 / 2:全て画像)
    Public nSoftNo As Long               '銘柄
    Public nSampleNo As Long             'サンプル
    Public nTubu1 As Integer           'ツブ1
    Public nTubu2 As Integer           'ツブ2
    Public nTubu3 As Integer           'ツブ3
    Private nGazouMax As Integer       '画像枚数

    ''' <summary>
    ''' New creates the ADODB Connection object along with the form; no connection string is set at
    ''' this point.
    ''' </summary>
    Private CN As New Connection      ' データベース接続用
    Private nStartNo As Integer        '開始No
    Private nZoom As Long           '表示画像
    ''' <summary>
    ''' This array has no bounds, so it is Nothing until it is sized.
    ''' </summary>
    Private nImage() As Image       '画像

    ''' <summary>
    ''' Like nImage, this array is Nothing until it is sized.
    ''' </summary>
    Public Img2() As System.Drawing.Image   '表示-サイズ1-bmp
    Private nColumn As Long         '列

    '追加START(R3補助金)
    Public bGazou As Boolean            ' 画像を閲覧したかどうか

    '追加END(R3補助金)

End Class
