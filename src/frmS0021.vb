Public Class frmS0021

    ''' <summary>
    ''' Sets the icon and title, then starts on page 1 of a one-page count, so the first and
    ''' previous buttons begin disabled.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = New System.Drawing.Icon(GetIcon)                      'アイコン
        Me.Text = GetFrmtitle()

        intPageCount = 1
        BindingNavigatorMoveFirstItem.Enabled = False
        BindingNavigatorMovePreviousItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Limits the print dialog's range to pages 1 through intPageCount. The form closes only after
    ''' printing; if the dialog is cancelled, the preview stays open.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ptg1.PrinterSettings.FromPage = 1
        ptg1.PrinterSettings.ToPage = intPageCount
        ptg1.PrinterSettings.MinimumPage = 1
        ptg1.PrinterSettings.MaximumPage = intPageCount
        ptg1.AllowSelection = True
        ptg1.AllowCurrentPage = False
        ptg1.AllowSomePages = True
        ptg1.PrinterSettings.Copies = 1
        ptg1.ShowHelp = True

        If ptg1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ptg1.Document.Print()
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both zoom buttons share this handler, and each button's Tag holds the step added to Zoom.
    ''' The change is applied only if the result stays above zero. For example, a zoom of 0.1 with a
    ''' Tag of -0.25 would give -0.15, so it is ignored.
    ''' </summary>
    Private Sub btnZoom_Click(sender As Object, e As EventArgs) Handles btnZoomUp.Click, btnZoomDown.Click
        Dim btn As GrapeCity.Win.Buttons.GcShapeButton = sender

        If ppc1.Zoom + CSng(btn.Tag) > 0 Then
            ppc1.Zoom = ppc1.Zoom + btn.Tag
        End If
    End Sub

    ''' <summary>
    ''' Multiplies millimetres by 3.92, so 10 gives 39.2.
    ''' </summary>
    Private Function fnc_inch(ByVal sngMm As Single) As Single
        Return sngMm * 3.92
    End Function

    ''' <summary>
    ''' StartPage counts from zero, while the position box shows a page number counting from one.
    ''' </summary>
    Private Sub BindingNavigatorMoveFirstItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveFirstItem.Click
        ppc1.StartPage = 0
        BindingNavigatorPositionItem.Text = 1

        BindingNavigatorMoveFirstItem.Enabled = False
        BindingNavigatorMovePreviousItem.Enabled = False
        BindingNavigatorMoveNextItem.Enabled = True
        BindingNavigatorMoveLastItem.Enabled = True

    End Sub

    ''' <summary>
    ''' Steps back only when not already on the first page, then re-enables forward navigation.
    ''' </summary>
    Private Sub BindingNavigatorMovePreviousItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMovePreviousItem.Click
        If ppc1.StartPage >= 1 Then
            ppc1.StartPage = ppc1.StartPage - 1
            BindingNavigatorPositionItem.Text = ppc1.StartPage + 1
        End If
        BindingNavigatorMoveNextItem.Enabled = True
        BindingNavigatorMoveLastItem.Enabled = True

        ' Once the box reads 1, there is nothing earlier to show, so the backward buttons are
        ' disabled.
        If BindingNavigatorPositionItem.Text = 1 Then
            BindingNavigatorMoveFirstItem.Enabled = False
            BindingNavigatorMovePreviousItem.Enabled = False
        End If
    End Sub

    Private Sub BindingNavigatorMoveNextItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveNextItem.Click
        ' Keeps StartPage from going past the last page.
        If ppc1.StartPage < intPageCount - 1 Then
            ppc1.StartPage = ppc1.StartPage + 1
            BindingNavigatorPositionItem.Text = ppc1.StartPage + 1

            BindingNavigatorMoveFirstItem.Enabled = True
            BindingNavigatorMovePreviousItem.Enabled = True
        End If

        ' Disables the forward buttons at the last index. With 3 pages, this happens when
        ' StartPage reaches 2.
        If ppc1.StartPage >= intPageCount - 1 Then
            BindingNavigatorMoveNextItem.Enabled = False
            BindingNavigatorMoveLastItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Jumps to the last zero-based index, intPageCount - 1, and shows it as page intPageCount.
    ''' </summary>
    Private Sub BindingNavigatorMoveLastItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorMoveLastItem.Click
        ppc1.StartPage = intPageCount - 1
        BindingNavigatorPositionItem.Text = intPageCount

        BindingNavigatorMoveFirstItem.Enabled = True
        BindingNavigatorMovePreviousItem.Enabled = True
        BindingNavigatorMoveNextItem.Enabled = False
        BindingNavigatorMoveLastItem.Enabled = False

    End Sub

    ''' <summary>
    ''' Sizes the preview to fill the client area minus the navigator's height. Turning AutoZoom
    ''' back on refits the page, which replaces any manual zoom.
    ''' </summary>
    Private Sub frmS0021_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Dim sz As Size = Me.ClientSize
        sz.Height = sz.Height - BindingNavigator1.Size.Height
        ppc1.Size = sz
        ppc1.AutoZoom = True
    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub
End Class
