Option Strict Off
Option Explicit On

Public Class clsCharDatas

    '測定ボタンの種別（cmdsw1 の値）
    Public Enum SokuteiBTNType
        Kokuryumai_sokutei = 0          '精米
        Kokuryumai_Beikoku_Sokutei = 1  '玄米
        Kokuryumai_Jyuusan_Sokutei = 2  '醸造用玄米
        Shokumi_sokutei = 3             'その他
    End Enum

End Class

'検査機フラグ（ビット）
Public Enum e_検査機フラグ
    低灰分終了 = 4
End Enum
