' Lets the user pick one of three QR codes, shows the code generated for that choice, and saves it
' as a PNG. On load, the stored choice for the current cmdsw1 is restored through getQRコード選択,
' falling back to the first code if that call returns False. Each radio change updates nQRNumber,
' rebuilds the 450-pixel image from GetQRCodeString through ZXing, and refreshes the label. Cancel
' writes the current choice back through setQRコード選択, and save writes the shown image to a file
' named after cmdsw1 and the sample number.
Imports GrapeCity.Win.Buttons
Imports System.IO
Imports ZXing

Public Class Form_QRChoose

    ''' <summary>
    ''' 選択されたQR
    ''' </summary>
    ''' <remarks>デフォルトは QR1</remarks>
    Private nQRNumber As Integer = 0

    ''' <summary>
    ''' Zero-based index (0 to 2); a value set before the form loads is reset to 0 when the stored
    ''' lookup returns False.
    ''' </summary>
    Public Property QRNumber As Integer
        Get
            Return nQRNumber
        End Get
        Set(value As Integer)
            nQRNumber = value
        End Set
    End Property

    Private Sub Form_QRChoose_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = New System.Drawing.Icon(GetIcon)
        If getQRコード選択(cmdsw1, nQRNumber) = False Then
            nQRNumber = 0
        End If

        ' Checking a button here can raise CheckedChanged, which also builds the image and label;
        ' values outside 0 to 2 show the first code.
        Select Case nQRNumber

            Case 0
                Me.rbQRCode1.Checked = True
                Me.Label_SelectQR.Text = "QRコード 1"
            Case 1
                Me.rbQRCode2.Checked = True
                Me.Label_SelectQR.Text = "QRコード 2"
            Case 2
                Me.rbQRCode3.Checked = True
                Me.Label_SelectQR.Text = "QRコード 3"
            Case Else
                Me.rbQRCode1.Checked = True
        End Select
    End Sub


    ''' <summary>
    ''' ラジオボタン押下
    ''' </summary>
    Private Sub rbQRCode_CheckedChanged(sender As Object, e As EventArgs) Handles rbQRCode1.CheckedChanged, rbQRCode2.CheckedChanged, rbQRCode3.CheckedChanged

        ' Runs for the button being unchecked as well as the one being checked, so the index is
        ' always taken from whichever button is checked now.
        If Me.rbQRCode1.Checked = True Then
            nQRNumber = 0
        End If
        If Me.rbQRCode2.Checked = True Then
            nQRNumber = 1
        End If
        If Me.rbQRCode3.Checked = True Then
            nQRNumber = 2
        End If


        ' Filled through GetQRCodeString and then used as the encoder's character set, so it must
        ' be set before the writer options are built.
        Dim strLogicalOp As String = String.Empty
        Dim strQR = GetQRCodeString(cmdsw1, nQRNumber, frmMainSokutei.dic分類, strLogicalOp)

        ' Kept so the old bitmap is disposed only after the PictureBox points at the new one (or
        ' at Nothing).
        Dim oldImage = Me.picQRCode.Image
        If strQR <> String.Empty Then

            'ビットマップクラスとしてみたいので Bitmap で取得します
            Dim w = New BarcodeWriter
            w.Format = BarcodeFormat.QR_CODE
            w.Options = New ZXing.QrCode.QrCodeEncodingOptions() With {
                                             .DisableECI = True,
                                             .CharacterSet = strLogicalOp,
                                             .Width = 450,
                                             .Height = 450
                                         }
            Dim result = w.Write(strQR)
            Me.picQRCode.Image = result
        Else
            ' A missing image makes the Paint handler draw the "not specified" message instead.
            Me.picQRCode.Image = Nothing
        End If
        If oldImage IsNot Nothing Then oldImage.Dispose()


        ' Shows the one-based number, e.g. index 2 gives "QRコード 3".
        Me.Label_SelectQR.Text = "QRコード " & CStr(nQRNumber + 1)

    End Sub

    ''' <summary>
    ''' キャンセルボタン押下
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel still saves the current choice before closing.
        setQRコード選択(cmdsw1, nQRNumber)
        Me.Close()
    End Sub

    ''' <summary>
    ''' QRコードの描画
    ''' </summary>
    Private Sub picQRCode_Paint(sender As Object, e As PaintEventArgs) Handles picQRCode.Paint

        If Me.picQRCode.Image Is Nothing Then
            Dim ftQR As New Font("MS UI Gothic", 13, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim sf As New StringFormat(StringFormatFlags.NoClip)
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            e.Graphics.FillRectangle(SystemBrushes.ButtonFace, Me.picQRCode.ClientRectangle)
            e.Graphics.DrawString("QRコード項目が未指定です。", ftQR, Brushes.Black, Me.picQRCode.ClientRectangle, sf)
            ftQR.Dispose()
            sf.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' QRコード保存ボタン押下
    ''' </summary>
    Private Sub GcRadioButton_QRSave_Click(sender As Object, e As EventArgs) Handles GcRadioButton_QRSave.Click
        Dim saveFile As String = String.Empty

        If Directory.Exists(MeasureDataQRimageFolder) = False Then
            Directory.CreateDirectory(MeasureDataQRimageFolder)
        End If

        ' cmdsw1 0 gives prefix W and 1 gives B, e.g. sample "42" with index 1 gives
        ' W000042_<date>_QR2.png; any other cmdsw1 leaves saveFile empty, and non-numeric sample
        ' text makes CInt throw.
        Select Case cmdsw1
            Case 0
                '運転
                saveFile = String.Format("{0}\W{1:000000}_{2}_{3}.png", _
                                         MeasureDataQRimageFolder, _
                                         CInt(frmMainSokutei.txtSampleno.Text), _
                                         Now.ToString("yyyyMMdd"), _
                                         "QR" & CStr(nQRNumber + 1), _
                                         False, _
                                         System.Text.Encoding.GetEncoding("shift_jis"))

            Case 1
                '不運転
                saveFile = String.Format("{0}\B{1:000000}_{2}_{3}.png", _
                                         MeasureDataQRimageFolder, _
                                         CInt(frmMainSokutei.txtSampleno.Text), _
                                         Now.ToString("yyyyMMdd"), _
                                         "QR" & CStr(nQRNumber + 1), _
                                         False, _
                                         System.Text.Encoding.GetEncoding("shift_jis"))
        End Select

        ' GDI+ opens the file itself, where MONO_IOMAP does not reach: give it the platform's separators.
        saveFile = saveFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
        ' With no image, nothing is written and no message is shown.
        If Me.picQRCode.Image IsNot Nothing Then
            Me.picQRCode.Image.Save(saveFile)
            MessageBox.Show(saveFile & " を保存しました")
        Else
        End If

    End Sub

    Private Sub GcRadioButton_QRSave_ControlRemoved(sender As Object, e As ControlEventArgs) Handles GcRadioButton_QRSave.ControlRemoved

    End Sub
End Class
