Partial Public Class frmMainIchiran
    Inherits System.Windows.Forms.Form

    '一覧CSV出力の検索条件（List.FindIndex用）
    Public Class StrBufClass
        ''' <summary>
        ''' Tests heading strings for an exact match, for use as search predicates. The StrBufClass
        ''' functions compare against the itemname field, some with a 個別1_ to 個別3_ prefix, so
        ''' itemname must be set before one is used. The form's private functions compare against
        ''' fixed 容積重 and 水分 headings.
        ''' </summary>
        Public itemname As String

        '見出しが項目名と一致（一覧値・個別1～3値の出力列）
        Public Function selFunc0(s As String) As Boolean
            ' The ten selFunc members all make this same comparison, so any of them gives the same
            ' result for a given itemname.
            Return s = itemname
        End Function
        Public Function selFunc1(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc2(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc3(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc4(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc5(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc6(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc01(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc11(s As String) As Boolean
            Return s = itemname
        End Function
        Public Function selFunc21(s As String) As Boolean
            Return s = itemname
        End Function

        'フィールドに個別1～3の測定値がある
        Public Function selMeisaiItem_C(s As String) As Boolean
            ' With itemname 水分, only 個別1_水分 matches here, and a bare 水分 does not.
            Return s = "個別1_" & itemname
        End Function
        Public Function selMeisaiItem_C1(s As String) As Boolean
            Return s = "個別2_" & itemname
        End Function
        Public Function selMeisaiItem_C2(s As String) As Boolean
            Return s = "個別3_" & itemname
        End Function
    End Class

    'フィールドに個別1～3の容積重・水分がある
    Private Function fld1_1(s As String) As Boolean
        ' These ignore itemname and each match one fixed heading, so no StrBufClass instance is
        ' needed.
        Return s = "個別1_容積重"
    End Function
    Private Function fld1_2(s As String) As Boolean
        Return s = "個別2_容積重"
    End Function
    Private Function fld1_3(s As String) As Boolean
        Return s = "個別3_容積重"
    End Function
    Private Function flJ1_1(s As String) As Boolean
        Return s = "個別1_水分"
    End Function
    Private Function flJ2_2(s As String) As Boolean
        Return s = "個別2_水分"
    End Function
    Private Function flJ3_3(s As String) As Boolean
        Return s = "個別3_水分"
    End Function

End Class
