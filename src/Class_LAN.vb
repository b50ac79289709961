Option Explicit On

''' <summary>
''' Holds the shared network state and helpers for fetching captured images and index data over HTTP
''' from a device whose address is read from alvotec.ini. The device is checked by ping, images are
''' downloaded and tone-corrected through lookup tables, and index files are decoded into per-record
''' folder URIs. All members are Shared, so the URIs, the lookup tables and mActive are one copy for
''' the whole process.
''' </summary>
Public Class Class_LAN

    '*******************************************************
    'LAN 画像保存クラス 
    '*******************************************************

    Private Shared sURI_Database As String = "http://" & GetDeviceAddress("Kokuryu", "192.168.7.2") & "/alvotec/database"
    ''' <summary>
    ''' Both URIs are built from sURI_Database, which is declared just above. Shared initializers
    ''' run in textual order, so sURI_Database is already set here; after that, only the BaseURI
    ''' setter keeps them in step with it.
    ''' </summary>
    Private Shared sURI_LanExist As String = sURI_Database & "/logindex.idx"
    Private Shared sURI_AscEnding As String = sURI_Database & "/ascending.bin"

    ''' <summary>
    ''' Set to 1 only by a successful ping in Communication_CheckExistLAN, and reset to 0 at the
    ''' start of every check.
    ''' </summary>
    Public Shared mActive As Integer = 0

    ''' <summary>
    ''' Getting returns the root database URI. Setting it also rebuilds the two derived file URIs,
    ''' so GetLastReceipURI and GetReciptURICollection follow the new root right away.
    ''' </summary>
    Public Shared Property BaseURI() As String
        Get
            Return sURI_Database
        End Get
        Set(ByVal value As String)
            ' The base must be stored first, because the next two lines concatenate onto it.
            sURI_Database = value
            sURI_LanExist = sURI_Database & "/logindex.idx"
            sURI_AscEnding = sURI_Database & "/ascending.bin"
        End Set
    End Property

    ''' <summary>
    ''' Device address from alvotec.ini [LAN] sKey, or sDefault when the key is missing.
    ''' </summary>
    Public Shared Function GetDeviceAddress(ByVal sKey As String, ByVal sDefault As String) As String
        ' The value is written into a builder with capacity 100, so an address longer than the
        ' buffer comes back cut short. A missing file or key yields sDefault.
        Dim sbAddress As New System.Text.StringBuilder(100)
        modS0012.GetPrivateProfileString("LAN", sKey, sDefault, sbAddress, sbAddress.Capacity, Application.StartupPath & "\alvotec.ini")
        Return sbAddress.ToString()
    End Function

    ''' <summary>
    ''' LANの存在を確認
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Communication_CheckExistLAN() As Boolean
        ' Cleared first, so an exception or a failed ping leaves it at 0.
        mActive = 0

        Try
            'Pingでネットワーク確認
            Dim objPingProcess As New Process
            ' The ping runs through the command interpreter found in ComSpec, with output
            ' redirected so it can be searched as text. The address is re-read from the ini on
            ' each call, so changing BaseURI does not change what is pinged.
            objPingProcess.StartInfo.FileName = Environment.GetEnvironmentVariable("ComSpec")
            objPingProcess.StartInfo.UseShellExecute = False
            objPingProcess.StartInfo.RedirectStandardOutput = True
            objPingProcess.StartInfo.RedirectStandardInput = False
            objPingProcess.StartInfo.CreateNoWindow = True

            '' pingを実行する場合
            '' -w XXXX 待ち時間ms
            '' -n XX 送信回数
            objPingProcess.StartInfo.Arguments = "/c ping " & GetDeviceAddress("Kokuryu", "192.168.7.2") & " -w 500 -n 1"

            'ping 実行開始
            objPingProcess.Start()

            ' Standard output is read to the end before WaitForExit. Waiting first could stall if
            ' the child filled the pipe buffer.
            Dim RetStr As String = objPingProcess.StandardOutput.ReadToEnd()

            objPingProcess.WaitForExit()

            ''Process Close
            objPingProcess.Close()

            ' A reply line contains "TTL=", while timeouts and unreachable-host messages do not.
            ' That makes the substring the success test, and the label shows "*" while the device
            ' answers.
            If (RetStr.IndexOf("TTL=") >= 0) Then
                mActive = 1
                frmMainSokutei.Label_NewMachine.Text = "*"
                Return True
            End If

        Catch even As Exception

        End Try

        ' This is reached on any failed ping and on any exception, including a failed process
        ' start, so the label is always cleared on failure.
        frmMainSokutei.Label_NewMachine.Text = ""
        Return False

    End Function


    ''' <summary>
    ''' Each table is indexed by a byte value 0..255 and holds the corrected value for it. Each one
    ''' is rebuilt just before its use in Communication_GetGazouFile.
    ''' </summary>
    Private Shared mGammaLut(255) As Integer
    Private Shared mOmoteGazouLut(255) As Integer

    ''' <summary>
    ''' ルックアップテーブル作成
    ''' </summary>
    Private Shared Sub SetGammaLut(ByVal dGamma As Double, ByVal dGammaOffset As Double)
        Dim dl As Double
        Dim lBtmp As Boolean
        Dim i As Integer
        For i = 0 To 255
            ' This is a gamma curve stretched by (1 + offset) and shifted down by offset, then
            ' clamped to 0..255. With dGamma 2.2 and offset 0, i = 64 gives 255 × 0.251^(1/2.2) ≈
            ' 136. With offset 0.1 the same i gives 255 × (1.1 × 0.534 − 0.1) ≈ 124.
            dl = 255 * ((1 + dGammaOffset) * (i / 255) ^ (1 / dGamma) - dGammaOffset)
            lBtmp = dl > 255
            If (lBtmp) Then
                mGammaLut(i) = 255
            Else
                lBtmp = dl < 0
                If (lBtmp) Then
                    mGammaLut(i) = 0
                Else
                    mGammaLut(i) = CInt(dl)
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' ルックアップテーブル作成
    ''' </summary>
    Private Shared Sub SetOmoteGazouLut()
        Dim dGamma As Double = 2.2666666666666666
        Dim dGammaOffset As Double = 68
        Dim dl As Double
        Dim lBtmp As Boolean
        Dim i As Integer
        For i = 0 To 255
            ' This is a straight line, clamped to 0..255. i = 0..29 gives negative values and maps
            ' to 0, and i = 30 gives 0. i = 100 gives 226.67 − 68 ≈ 159. From i = 143 on, the
            ' value passes 255 and is held at 255.
            dl = dGamma * i - dGammaOffset
            lBtmp = dl > 255
            If (lBtmp) Then
                mOmoteGazouLut(i) = 255
            Else
                lBtmp = dl < 0
                If (lBtmp) Then
                    mOmoteGazouLut(i) = 0
                Else
                    mOmoteGazouLut(i) = CInt(dl)
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' 画像ファイルをシステムピクチャーから取得する関数
    ''' </summary>
    ''' <param name="nKaisu">撮影番号</param>
    ''' <param name="nGazou">取得する画像の種類</param>
    ''' <param name="sURI">データベースURI</param>
    ''' <param name="sPath">ファイル保存パス</param>
    ''' <param name="nRetry">リトライ回数</param>
    ''' <returns>True=成功、False＝失敗</returns>
    Public Shared Function Communication_GetGazouFile(ByVal nKaisu As Integer, ByVal nGazou As Integer, ByVal sURI As String, _
                                                      ByVal sPath As String, Optional ByVal nRetry As Integer = 10) As Boolean


        ' An empty URI or path returns False before any network access.
        If String.IsNullOrEmpty(sURI) Or _
           String.IsNullOrEmpty(sPath) Then
            Return False
        End If

        Try
            'ダウンロード
            Using wc As New OkomeWeb()

                ' The remote name comes from nGazou and nKaisu through
                ' Communication_GetGazouFileName.
                Dim sGazou As String = Communication_GetGazouFileName(nKaisu, nGazou)
                If sGazou Is Nothing Then Return False

                ' This stays True only when every attempt threw a WebException. A successful
                ' download sets it False and leaves the loop.
                Dim lDownloadOk As Boolean = True

                ' The loop runs from 0 to nRetry, so there are nRetry + 1 attempts; the default of
                ' 10 gives 11. Any exception other than WebException leaves the method through the
                ' outer Catch and returns False.
                For i As Integer = 0 To nRetry
                    Try
                        wc.DownloadFile(sURI & sGazou, sPath)
                        lDownloadOk = False
                        Exit For
                    Catch ex As Net.WebException
                    End Try
                Next

                ' The downloaded file is left at sPath.
                If (lDownloadOk) Then Return False

                ' Codes 11 and up are saved exactly as downloaded, with no tone correction or
                ' tiling.
                If nGazou >= 10 Then '文字版の場合
                    Return True
                End If

                'ノイズ取得+画像連結
                Dim data As Byte() = wc.DownloadData(sURI & String.Format("image{0}.bin", IIf(nKaisu < 1, "", CStr(nKaisu))))

                ' The companion .bin starts with the height at offset 0 and the width at offset 2,
                ' as 16-bit values. From offset 4 on, it holds one 16-bit tile height per tile
                ' drawn below.
                Dim nHeight As Integer = ByteToShort(data, 0)
                Dim nWidth As Integer = ByteToShort(data, 2)

                Dim CombinedImage As Bitmap
                Dim w As Integer
                Dim h As Integer

                ' GDI+ opens the file itself, where MONO_IOMAP does not reach: give it the platform's separators.
                sPath = sPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
                ' This reopens the file just saved. The bitmap holds the file open until it is
                ' disposed.
                Using BitmapImage As New Bitmap(sPath)

                    w = BitmapImage.Width
                    h = BitmapImage.Height

                    '画像データアクセス
                    Dim bmd As System.Drawing.Imaging.BitmapData = _
                         BitmapImage.LockBits( _
                             New Rectangle(0, 0, BitmapImage.Width, BitmapImage.Height), _
                             Imaging.ImageLockMode.ReadWrite, _
                             Imaging.PixelFormat.Format32bppArgb)


                    ' This counts pixels since the last DoEvents call. It is shared by whichever
                    ' case runs.
                    Dim nCount As Integer = 0

                    'ガンマ補正（前）
                    Select Case nGazou - 1
                        ' Case 0 is nGazou = 1. It uses the fixed straight-line table on the three
                        ' colour bytes and leaves alpha alone.
                        Case 0

                            'ガンマ変換用LUT作成
                            SetOmoteGazouLut()

                            For i As Integer = 0 To (BitmapImage.Width * BitmapImage.Height) - 1
                                nCount += 1
                                ' Each pixel is 4 bytes and a 32-bit format has no row padding, so
                                ' pixel i starts at byte i × 4 from Scan0 for the whole image.
                                Dim iCode As Integer = (i * 4)
                                Dim lB, lG, lR As Byte

                                lB = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 0)
                                lG = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 1)
                                lR = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 2)

                                'LUTによる画素値の変換
                                lB = mOmoteGazouLut(lB)
                                lG = mOmoteGazouLut(lG)
                                lR = mOmoteGazouLut(lR)

                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 0, lB)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 1, lG)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 2, lR)

                                ' Every 1001 pixels, pending window messages are processed so the
                                ' UI stays responsive during the loop.
                                If (nCount > 1000) Then
                                    Application.DoEvents()
                                    nCount = 0
                                End If
                            Next

                        ' Case 1 is nGazou = 2, using table parameters at index 2. The R and B
                        ' variable names are swapped relative to memory order, but one table is
                        ' applied to every channel and each byte is written back where it was
                        ' read. The result is the same as in case 0's ordering.
                        Case 1

                            'ガンマ変換用LUT作成
                            SetGammaLut(V200_Gamma(2), V200_GammaOffset(2))

                            For i As Integer = 0 To (BitmapImage.Width * BitmapImage.Height) - 1
                                nCount += 1
                                Dim iCode As Integer = (i * 4)
                                Dim lB, lG, lR As Byte

                                lR = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 0)
                                lG = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 1)
                                lB = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 2)

                                'LUTによる画素値の変換
                                lB = mGammaLut(lB)
                                lG = mGammaLut(lG)
                                lR = mGammaLut(lR)

                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 0, lR)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 1, lG)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 2, lB)

                                If (nCount > 1000) Then
                                    Application.DoEvents()
                                    nCount = 0
                                End If
                            Next

                        ' Case 2 is nGazou = 3 and takes parameters from index 1, while nGazou = 2
                        ' uses index 2.
                        Case 2

                            'ガンマ変換用LUT作成
                            SetGammaLut(V200_Gamma(1), V200_GammaOffset(1))

                            For i As Integer = 0 To (BitmapImage.Width * BitmapImage.Height) - 1
                                nCount += 1
                                Dim iCode As Integer = (i * 4)
                                Dim lB, lG, lR As Byte

                                lR = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 0)
                                lG = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 1)
                                lB = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 2)

                                'LUTによる画素値の変換
                                lB = mGammaLut(lB)
                                lG = mGammaLut(lG)
                                lR = mGammaLut(lR)

                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 0, lR)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 1, lG)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 2, lB)

                                If (nCount > 1000) Then
                                    Application.DoEvents()
                                    nCount = 0
                                End If
                            Next

                        Case 3

                            'ガンマ変換用LUT作成
                            SetGammaLut(V200_Gamma(3), V200_GammaOffset(3))

                            For i As Integer = 0 To (BitmapImage.Width * BitmapImage.Height) - 1
                                nCount += 1
                                Dim iCode As Integer = (i * 4)
                                Dim l As Byte

                                ' Case 3 is nGazou = 4. Only byte 2 of each pixel, red in the BGRA
                                ' memory order of this format, is corrected and copied into all
                                ' three colour bytes. That yields a grey image.
                                l = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 2)

                                'LUTによる画素値の変換
                                l = mGammaLut(l)

                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 0, l)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 1, l)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 2, l)

                                If (nCount > 1000) Then
                                    Application.DoEvents()
                                    nCount = 0
                                End If
                            Next

                        Case 4

                            'ガンマ変換用LUT作成
                            SetGammaLut(V200_Gamma(4), V200_GammaOffset(4))

                            For i As Integer = 0 To (BitmapImage.Width * BitmapImage.Height) - 1
                                nCount += 1
                                Dim iCode As Integer = (i * 4)
                                Dim l As Byte

                                ' Case 4 is nGazou = 5. It is the same as case 3 but uses byte 1,
                                ' green, as the source.
                                l = System.Runtime.InteropServices.Marshal.ReadByte(bmd.Scan0, iCode + 1)

                                'LUTによる画素値の変換
                                l = mGammaLut(l)

                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 0, l)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 1, l)
                                System.Runtime.InteropServices.Marshal.WriteByte(bmd.Scan0, iCode + 2, l)

                                If (nCount > 1000) Then
                                    Application.DoEvents()
                                    nCount = 0
                                End If
                            Next

                        ' Codes 0, negative, and 6 to 9 reach here, because codes 10 and up
                        ' returned earlier. The pixels are kept unchanged.
                        Case Else
                    End Select

                    '画像データアクセス終了
                    BitmapImage.UnlockBits(bmd)

                    ' The copy detaches the pixels from the file. Once the Using block ends, the
                    ' handle on sPath is released and the tiled result can be saved over it.
                    CombinedImage = New Bitmap(BitmapImage)


                End Using

                '画像連結取得
                If w < 2500 Then

                    Using CombinedImage
                    ' The canvas is 2500 wide. Its height uses floating division, so nHeight = 50
                    ' gives CInt((74 / 25) × 100) = 296.
                    Using bm As New Bitmap(2500, CInt(((nHeight + 24) / 25) * 100), Imaging.PixelFormat.Format32bppRgb)

                    Using g As Graphics = Graphics.FromImage(bm)
                    g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                    g.FillRectangle(System.Drawing.Brushes.Black, 0, 0, bm.Width, bm.Height)
                    g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

                    Dim nDestX As Integer = 0
                    Dim dDestY As Double = 0
                    ' The tile-height reader starts after the 4-byte header and moves 2 bytes per
                    ' tile. If the .bin holds too few heights, the read throws, and the method
                    ' returns False.
                    Dim n As Integer = 4
                    ' The source is walked in steps of 75 down and 50 across, row by row. The
                    ' tiles are packed onto the canvas in the same order.
                    For j As Integer = 0 To CombinedImage.Height - 1 Step 75
                        For i As Integer = 0 To CombinedImage.Width - 1 Step 50
                            Dim nDestHeight As Integer = ByteToShort(data, n)
                            Dim srcRect As Rectangle = _
                                New Rectangle(i, j, nWidth, nDestHeight)
                            ' Each tile is doubled in width and scaled by 100/75 in height. A 50 ×
                            ' 75 source tile becomes a 100 × 100 block.
                            Dim dstRect As Rectangle = _
                                New Rectangle(nDestX, CInt(dDestY), nWidth * 2, CInt(nDestHeight / (75 / 100)))

                            'ノイズ画像描画
                            g.DrawImage(CombinedImage, dstRect, srcRect, GraphicsUnit.Pixel)

                            Application.DoEvents()

                            n += 2
                            nDestX += 100 'X座標インクリメント

                            ' Each canvas row holds 25 blocks of 100 pixels. After the 25th block,
                            ' drawing moves to the next 100-pixel row.
                            If nDestX >= 2500 Then
                                dDestY += 100 'Y座標インクリメント
                                nDestX = 0
                            End If
                        Next
                    Next
                    End Using

                    ' This overwrites the downloaded file at sPath with the tiled image, as JPEG.
                    bm.Save(sPath, Imaging.ImageFormat.Jpeg)

                    CombinedImage.Dispose()
                    bm.Dispose()
                    End Using
                    End Using

                Else

                    ' Wide sources, 2500 pixels or more, are cut on a 100 × 100 grid. Each tile is
                    ' copied at its own size onto the same 25-per-row layout.
                    Dim bm As New Bitmap(2500, CInt(((nHeight + 24) / 25) * 100), Imaging.PixelFormat.Format32bppRgb)

                    Using g As Graphics = Graphics.FromImage(bm)
                    g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                    g.FillRectangle(System.Drawing.Brushes.Black, 0, 0, bm.Width, bm.Height)
                    g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

                    Dim nDestX As Integer = 0
                    Dim dDestY As Double = 0
                    Dim n As Integer = 4
                    ' Source and destination use the same width and height here, so no scaling
                    ' happens.
                    For j As Integer = 0 To CombinedImage.Height - 1 Step 100

                        For i As Integer = 0 To CombinedImage.Width - 1 Step 100

                            Dim nDestHeight As Integer = ByteToShort(data, n)

                            Dim srcRect As Rectangle = _
                                New Rectangle(i, j, nWidth, nDestHeight)
                            Dim dstRect As Rectangle = _
                                New Rectangle(nDestX, CInt(dDestY), nWidth, nDestHeight)

                            g.DrawImage(CombinedImage, dstRect, srcRect, GraphicsUnit.Pixel)

                            Application.DoEvents()

                            n += 2
                            nDestX += 100 'X座標インクリメント

                            If nDestX >= 2500 Then
                                dDestY += 100 'Y座標インクリメント
                                nDestX = 0
                            End If

                        Next
                    Next
                    End Using

                    bm.Save(sPath, Imaging.ImageFormat.Jpeg)

                    CombinedImage.Dispose()
                    bm.Dispose()

                End If

            End Using

            ' True means the download, the correction and the tiled save all finished.
            Return True

        Catch ex As Exception
        End Try

        ' This is reached only after an exception caught by the outer handler.
        Return False

    End Function

    ''' <summary>
    ''' 画像ファイル名をシステムピクチャーから取得する関数
    ''' </summary>
    ''' <param name="nKaisu"></param>
    ''' <param name="nGazou"></param>
    ''' <returns></returns>
    Public Shared Function Communication_GetGazouFileName(ByVal nKaisu As Integer, ByVal nGazou As Integer) As String

        ' The remote file name is built from the image kind and shot number. Codes 1 to 5 give the
        ' main views, and 11 to 13, 21 to 23, 31 to 33 and 51 to 53 give the matching carton
        ' variants.
        Try

            Dim rtnGazouFileName As String
            Select Case nGazou
                Case 1
                    ' A shot number below 1 drops the suffix. nGazou = 2 gives "front_trans3.jpg"
                    ' for nKaisu = 3, and "front_trans.jpg" for nKaisu = 0.
                    rtnGazouFileName = String.Format("front_reflect{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 2
                    rtnGazouFileName = String.Format("front_trans{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 3
                    rtnGazouFileName = String.Format("front_crack{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 4
                    rtnGazouFileName = String.Format("side{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 5
                    rtnGazouFileName = String.Format("rear{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))

                Case 11 '文字版　暗視野
                    rtnGazouFileName = String.Format("cartonReflectImageBlack{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 12 '文字版　青
                    rtnGazouFileName = String.Format("cartonReflectImageBlue{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 13 '文字版　白
                    rtnGazouFileName = String.Format("cartonReflectImageWhite{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 21 '文字版　透過 暗視野
                    rtnGazouFileName = String.Format("cartonTransImageBlack{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 22 '文字版　透過 青
                    rtnGazouFileName = String.Format("cartonTransImageBlue{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 23 '文字版　透過 白
                    rtnGazouFileName = String.Format("cartonTransImageWhite{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))

                Case 31 '文字版　暗視野
                    rtnGazouFileName = String.Format("cartonCrackImageBlack{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 32 '文字版　青
                    rtnGazouFileName = String.Format("cartonCrackImageBlue{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 33 '文字版　白
                    rtnGazouFileName = String.Format("cartonCrackImageWhite{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))

                Case 51 '文字版　暗視野
                    rtnGazouFileName = String.Format("cartonRearImageBlack{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 52 '文字版　青
                    rtnGazouFileName = String.Format("cartonRearImageBlue{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))
                Case 53 '文字版　白
                    rtnGazouFileName = String.Format("cartonRearImageWhite{0}.jpg", IIf(nKaisu < 1, "", CStr(nKaisu)))

                ' An unlisted code returns an empty string, not Nothing.
                Case Else
                    rtnGazouFileName = ""
            End Select

            Return rtnGazouFileName

        Catch ex As Exception
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' データファイルをシステムピクチャーから取得する関数
    ''' </summary>
    ''' <param name="sURI"></param>
    ''' <returns></returns>
    Public Shared Function Communication_GetDataFile(ByVal sURI As String) As Byte()

        ' The whole resource at sURI is downloaded as bytes, with up to 10 attempts. The result is
        ' Nothing if every attempt fails or a non-web error occurs.
        Try

            Using wc As New OkomeWeb()

                Dim data As Byte() = Nothing

                'ダウンロード
                For i As Integer = 0 To 9
                    Try
                        data = wc.DownloadData(sURI)
                        Exit For
                    Catch ex As Net.WebException
                    End Try
                    ' This runs only after a failed attempt, since success exits the loop first.
                    ' It keeps the UI responsive between retries.
                    DoEvents()
                Next

                ' On success this holds the first payload that downloaded, and it stays Nothing if
                ' all 10 attempts threw.
                Return data

            End Using

        Catch ex As Exception
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' 最後の受信データURIを取得
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetLastReceipURI() As String

        ' Reads ascending.bin as 16-bit little-endian record numbers that end at the first zero
        ' entry. It returns the folder URI of the last record before that zero, or "" if there is
        ' none or an error occurs.
        Dim rtnString As String = ""

        Try

            Using wc As New OkomeWeb()

                Dim data As Byte() = Nothing

                'ダウンロード
                For i As Integer = 0 To 10
                    Try
                        data = wc.DownloadData(sURI_AscEnding)
                        Exit For
                    Catch ex As Net.WebException
                    End Try
                Next

                ' If all 11 download attempts failed, there is no index to read.
                If (data Is Nothing) Then
                    Return ""
                End If

                'データチェック
                For i As Integer = 0 To data.Length Step 2
                    ' Only the first &H4E20 = 20000 bytes, or 10000 entries, are scanned for a
                    ' terminator.
                    If (i < &H4E20) Then
                        If data(i) = 0 And data(i + 1) = 0 Then

                            Dim localNumber As Integer

                            ' A zero in the very first entry means an empty index, so the result
                            ' is "".
                            If (i >= 2) Then
                                ' The entry before the terminator is decoded as low byte plus high
                                ' byte × 256. The bytes 39 30 (hex) give 12345 and the result
                                ' ".../database/12345/".
                                localNumber = CInt(data(i - 2) + (data(i - 1) * &H100))

                                rtnString = sURI_Database + "/" & localNumber.ToString("00000") & "/"

                            Else

                                rtnString = ""

                            End If
                            Exit For
                        End If
                    Else

                        Dim localNumber As Integer

                        ' If there is no terminator within the scanned range, the last entry in
                        ' that range, at bytes &H4E1E and &H4E1F, is used.
                        localNumber = CInt(data(&H4E1E) + (data(&H4E1F) * &H100))

                        rtnString = sURI_Database + "/" & localNumber.ToString("00000") & "/"

                        Exit For

                    End If
                Next

            End Using

        Catch ex As Exception

        End Try

        Return rtnString

    End Function

    ''' <summary>
    ''' 実在ファイル群取得
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetReciptURICollection(ByRef lst As List(Of String)) As Boolean

        ' Appends one folder URI per nonzero entry in ascending.bin, in file order, until a zero
        ' entry or 20000 bytes. The list is not cleared on success, so callers clear it first if
        ' they want only fresh entries.
        Try

            Using wc As New OkomeWeb()

                Dim data As Byte() = Nothing

                'ダウンロード
                For i As Integer = 0 To 10
                    Try
                        data = wc.DownloadData(sURI_AscEnding)
                        Exit For
                    Catch ex As Exception
                    End Try
                Next

                ' With no data, the list is emptied and False is returned, unlike the success
                ' path, which only appends.
                If (data Is Nothing) Then
                    lst.Clear()
                    Return False
                End If

                'データチェック
                For i As Integer = 0 To data.Length Step 2

                    If (i < &H4E20) Then
                        If data(i) = 0 And data(i + 1) = 0 Then
                            Return True
                        Else
                            ' Entries use the same little-endian decoding and five-digit format as
                            ' GetLastReceipURI. For example, 01 00 gives ".../00001/".
                            Dim localNumber As Integer = CInt(data(i) + (data(i + 1) * &H100))

                            lst.Add(sURI_Database + "/" & localNumber.ToString("00000") & "/")

                        End If
                    Else
                        ' Entries past 20000 bytes are ignored even if more data follows.
                        Return True
                    End If

                Next

            End Using

        Catch ex As Exception
            ' Any failure while decoding also discards entries already added during this call.
            lst.Clear()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' バイト配列をShort型に変換する関数
    ''' </summary>
    Private Shared Function ByteToShort(ByRef buf As Byte(), ByVal n As Integer) As Short
        ' Two bytes starting at n are read in BitConverter's native byte order as a signed value.
        ' Stored values of 8000 hex and above come back negative.
        Return BitConverter.ToInt16(buf, n)
    End Function

    ''' <summary>
    ''' バイト配列をInt型に変換する関数
    ''' </summary>
    Private Shared Function ByteToInt(ByRef buf As Byte(), ByVal n As Integer) As Integer
        ' Four bytes starting at n are read as a signed 32-bit integer in BitConverter's native
        ' byte order.
        Return BitConverter.ToInt32(buf, n)
    End Function

End Class
