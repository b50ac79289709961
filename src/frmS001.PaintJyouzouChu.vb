' Repaints the 醸造中分類 frame: draws the classification for the selected 醸造用玄米 option, then paints
' both dates and the 食味判定値 from the shared dic分類.
Option Explicit On
Imports RQCD100.COL_.Common
Imports RQCD100.COL_.Controls
Imports RQCD100.COL_.Common.Common_Function
Imports GrapeCity.Win.Editors
Imports ADODB

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    Private Sub Frame_醸造中分類_Paint(sender As Object, e As PaintEventArgs) Handles Frame_醸造中分類.Paint

        ' These are separate Ifs, not ElseIf, so each checked option draws with its own index: 0
        ' for 平均, 1 to 3 for each round.
        If btn醸造用玄米平均.Checked = True Then
            Draw_醸造中分類(dic分類, e.Graphics, 0)
        End If

        If btn醸造用玄米1回目.Checked = True Then
            Draw_醸造中分類(dic分類, e.Graphics, 1)
        End If

        If btn醸造用玄米2回目.Checked = True Then
            Draw_醸造中分類(dic分類, e.Graphics, 2)
        End If

        If btn醸造用玄米3回目.Checked = True Then
            Draw_醸造中分類(dic分類, e.Graphics, 3)
        End If

        穀粒判別器_日付_Paint(dic分類, e.Graphics, 200, 16)

        食味計_日付_Paint(dic分類, e.Graphics, 470, 16)

        食味判定値_Paint(dic分類, True, e.Graphics, 20)

    End Sub

End Class
