' Draws text for the measurement screen and reacts to its selection controls. A paint handler
' centres a name in a picture control. A public helper draws a two-row block of labels and boxed
' values from a dictionary at a given origin on a caller-supplied Graphics. The radio-button
' handlers for three groups only force their frame to repaint. A check reports whether the count
' tied to the mode value cmdsw1 is zero, and the combo handler stores a repeat count in dic分類.
Imports GrapeCity.Win.Editors

Partial Public Class frmS001
    Inherits System.Windows.Forms.Form

    '**
    '   測定画面レイアウト
    '**

    Private Sub Image_SonohokaS_Paint(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.PaintEventArgs) _
                Handles Image_SonohokaS.Paint
        ' Centring on both axes places the string in the middle of the control's full client
        ' rectangle built below.
        Dim sf1 As New StringFormat
        sf1.Alignment = StringAlignment.Center
        sf1.LineAlignment = StringAlignment.Center
        ' The pixel unit keeps the text 20 pixels tall whatever the screen DPI; a new font is made
        ' on every paint, so it is disposed afterwards.
        Dim fnt1 = New Font("MS UI Gothic", 20, FontStyle.Bold, GraphicsUnit.Pixel)    '太字 Bold

        e.Graphics.DrawString(MasName_Sokutei, fnt1, _
        Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), sf1)
        fnt1.Dispose()

    End Sub

    ''' <summary>
    ''' The layout puts labels in columns x to x+60 and boxes in x+60 to x+140, on rows y and y+20,
    ''' so the block covers 140 by 40 pixels from (x, y).
    ''' </summary>
    Public Sub 食味計_日付_Paint(ByRef dic As Class_Dictionary, ByRef e As Graphics, x As Integer, y As Integer)

        Dim gx As Graphics = e

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Far '下詰め

        Dim sfR As New StringFormat()
        sfR.Alignment = StringAlignment.Far
        sfR.LineAlignment = StringAlignment.Far '下詰め

        ' With NoClip, text longer than the 60- or 80-pixel rectangles runs past them instead of
        ' being cut off.
        Dim Sfl As New StringFormat(StringFormatFlags.NoClip)
        Sfl.Alignment = StringAlignment.Near
        Sfl.LineAlignment = StringAlignment.Center

        Dim fnt1 = New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)    '太字 Bold

        '-------------------------------------------------------------
        gx.DrawString("測定No", fnt1, Brushes.Black, New Rectangle(x, y, _
        60, 20), Sfl)

        gx.DrawString("測定日付", fnt1, Brushes.Black, New Rectangle(x, y + 20, _
        60, 20), Sfl)

        gx.DrawRectangle(Pens.Black, New Rectangle(x + 60, y, _
        80, 20))
        gx.DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, _
        80, 20))

        ' Values are looked up by key in dic and drawn left-aligned inside the outlined boxes.
        gx.DrawString(dic("食味測定受付番号"), fnt1, Brushes.Black, New Rectangle(x + 60, y, _
        80, 20), Sfl)

        gx.DrawString(dic("食味値測定日"), fnt1, Brushes.Black, New Rectangle(x + 60, y + 20, _
        80, 20), Sfl)

        fnt1.Dispose()

        gx = Nothing

    End Sub

    ''' <summary>
    ''' Mode 0 checks lngWcount, 1 lngBcount, 2 lngJcount and 3 lngOcount; any other cmdsw1 matches
    ''' no case and returns the default False.
    ''' </summary>
    Private Function CheckRecordNull() As Boolean
        Select Case cmdsw1
            Case 0
                If lngWcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 1
                If lngBcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 2
                If lngJcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 3
                If lngOcount = 0 Then
                    Return True
                Else
                    Return False
                End If
        End Select

    End Function

    Private Sub btn醸造用玄米_CheckedChanged(sender As Object, e As EventArgs) _
                        Handles btn醸造用玄米1回目.CheckedChanged, _
                        btn醸造用玄米2回目.CheckedChanged, btn醸造用玄米3回目.CheckedChanged, _
                        btn醸造用玄米平均.CheckedChanged
        ' Refresh repaints the frame at once, so it redraws for the newly checked round.
        Frame_醸造中分類.Refresh()
    End Sub

    Private Sub btn玄米_CheckedChanged(sender As Object, e As EventArgs) _
        Handles btn玄米1回目.CheckedChanged, _
                        btn玄米2回目.CheckedChanged, btn玄米3回目.CheckedChanged, _
                        btn玄米平均.CheckedChanged
        Frame_玄米主要項目.Refresh()
    End Sub

    Private Sub btn精米_CheckedChanged(sender As Object, e As EventArgs) _
        Handles btn精米1回目.CheckedChanged, _
        btn精米2回目.CheckedChanged, btn精米3回目.CheckedChanged, _
        btn精米平均.CheckedChanged
        Frame_精米中分類.Refresh()
    End Sub

    Private Sub cmbHeikin_SelectedIndexChanged(sender As Object, e As EventArgs) _
             Handles cmbHeikin.SelectedIndexChanged

        ' The mapping is inverted: index 2 stores "1", 1 stores "2", 0 stores "3", and other
        ' indices add nothing.
        Select Case DirectCast(sender, GcComboBox).SelectedIndex
            Case 2 '-- 総平均表示
                dic分類.Add("総平均回数", "1")

            Case 1 '-- 総平均表示
                dic分類.Add("総平均回数", "2")
            Case 0 '-- 総平均表示
                dic分類.Add("総平均回数", "3")
        End Select

    End Sub

End Class       'frmS001
