''' <summary>
''' Holds one public Integer, GraphGazo, that any code in the project can read or change; it starts
''' at zero until assigned.
''' </summary>
Module modS002

    '*******************************************************************************
    '*　読込み画像サイズ   　                                                      *
    '*                                                                             *
    ' ****************************************************************************/
    Public GraphGazo As Integer
End Module
