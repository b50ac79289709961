' Reads the software number from a USB key and sets the key mode. Init_USBKEY loads settings and
' runs Check_USBKEY. If the software number is still zero, it asks Get_SoftNo directly and writes
' the result to the ini file in the startup folder. Get_SoftNo uses WMI to link each USB disk to
' its drive letter, reads a lock file from the drive root, and accepts the key only when the
' file's second field equals the hex form of the device's serial segment. mUsbMode is shared state
' that Get_SoftNo sets by reference.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Management
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.VisualBasic.ApplicationServices

Module Module_USBKey

    ''' <summary>
    ''' NORMAL is chosen when Info.lck is found and KANTEI_UNIT when Appraise.lck is found.
    ''' </summary>
    Public Enum USB_MODE As Integer
        NORMAL = 0
        KANTEI_UNIT = 1
    End Enum

    Public mUsbMode As USB_MODE = USB_MODE.NORMAL

    Sub Init_USBKEY()

        getInifile()
        'USBKey外れてたら再度挿し込みチェック
        Check_USBKEY()

        If SOFTNO = 0 Then
            'USBキー内にあるレジストリからSOFTNO取り出し
            Call Get_SoftNo(SOFTNO, mUsbMode)
            ' The number is written even when it is still zero.
            Call WritePrivateProfileString("SoftNo", "No", Format(SOFTNO), System.Windows.Forms.Application.StartupPath & "\alvotec.ini")
            If SOFTNO = 0 Then
                Call setMessage(1, "設定ファイルにソフト番号が書き込まれていません。" & vbCrLf & "正常にインストールされていない可能性があります。" & vbCrLf & "そのままOKボタンをクリックしてください。終了します。")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes up to two attempts. After a failed first attempt it shows the message and requests
    ''' exit, and then the loop tries once more.
    ''' </summary>
    Public Sub Check_USBKEY()

        Dim lngSoftNo As Long

        For i As Integer = 1 To 2

            If Not Get_SoftNo(lngSoftNo, mUsbMode) Then
                '１回失敗なら外したと仮定し挿し込み待ち
                If i = 2 Then
                    App_End()
                End If
                Call setMessage(1, "USBキーが外れています" & vbCrLf & "USBキーをパソコンに差し込み、OKボタンをクリックするか" & vbCrLf & "そのままOKボタンをクリックして終了してください。")
                ' Application.Exit only asks the message loops to close, so execution still
                ' returns here and the loop goes on.
                App_End()
            Else
                Exit For
            End If

        Next

    End Sub

    Public Sub App_End()
        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Sets SOFTNO to 0 at the start, so any path that does not return True leaves it at 0. Errors
    ''' in each WMI row are swallowed, and that row is skipped.
    ''' </summary>
    Private Function Get_SoftNo(ByRef SOFTNO As Long, ByRef mode As USB_MODE) As Boolean
        Dim diskList As New Dictionary(Of String, String)
        Dim deviceIDList As New System.Collections.Generic.Dictionary(Of String, String)

        SOFTNO = 0

        '全てのボリュームドライブ情報とディスクドライブ情報の連想リストを作成
        For Each obj As ManagementObject In New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_DiskDriveToDiskPartition").Get
            Try
                Dim deviceIDantecedent As String = obj.GetPropertyValue("Antecedent").ToString
                Dim deviceIDDependent As String = obj.GetPropertyValue("Dependent").ToString
                ' WMI paths carry doubled backslashes inside quotes. Folding them and splitting on
                ' the quote character leaves the bare ID in element 1, for example
                ' \\.\PHYSICALDRIVE1 or Disk #1, Partition #0.
                Dim dependent() As String = deviceIDDependent.Replace("\\", "\").Split(ControlChars.Quote)
                Dim antecedent() As String = deviceIDantecedent.Replace("\\", "\").Split(ControlChars.Quote)
                If UBound(dependent) > 0 And UBound(antecedent) > 0 Then

                    Dim devstr As String

                    devstr = dependent(1)
                    ' Only IDs ending in "0", such as "Disk #1, Partition #0", are kept, so
                    ' diskList maps the first partition to its physical drive.
                    If devstr.Substring(devstr.Length - 1, 1) = "0" Then
                        diskList.Add(dependent(1), antecedent(1))
                    End If
                End If
            Catch ex As Exception
                'イベントビューア??????
            End Try
        Next

        For Each obj As ManagementObject In New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_LogicalDiskToPartition").Get
            Try
                Dim deviceAntecedent As String = obj.GetPropertyValue("Antecedent").ToString
                Dim deviceDependent As String = obj.GetPropertyValue("Dependent").ToString
                Dim antecedent() As String = deviceAntecedent.Replace("\\", "\").Split(ControlChars.Quote)
                Dim dependent() As String = deviceDependent.Replace("\\", "\").Split(ControlChars.Quote)
                If UBound(antecedent) > 0 And UBound(dependent) > 0 Then
                    If diskList.ContainsKey(antecedent(1)) Then
                        ' Produces physical drive to drive letter, for example \\.\PHYSICALDRIVE1
                        ' to E:. A duplicate key throws and is caught, so that row is skipped.
                        deviceIDList.Add(diskList.Item(antecedent(1)), dependent(1))
                    End If
                End If
            Catch ex As Exception
                'イベントビューア?????
            End Try
        Next

        'USB???????????PnPデバイスIDを取得
        For Each obj As ManagementObject In New ManagementObjectSearcher( _
            "root\CIMV2", "SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'").Get
            Try
                Dim deviceID As String = _
                obj.GetPropertyValue("DeviceID").ToString
                Dim pnpDeviceID() As String = _
                obj.GetPropertyValue("PNPDeviceID").ToString. _
                    Split("\"c)

                Dim ReadLines() As String

                ReDim ReadLines(-1)
                ' A USB disk with no mapped letter makes Item throw, and the Catch moves on to the
                ' next disk.
                If File.Exists(deviceIDList.Item(deviceID) & "\Info.lck") Then
                    mode = USB_MODE.NORMAL
                    ReadLines = File.ReadAllLines(deviceIDList.Item(deviceID) & "\Info.lck", System.Text.Encoding.GetEncoding("shift_jis"))
                ElseIf File.Exists(deviceIDList.Item(deviceID) & "\Appraise.lck") Then
                    mode = USB_MODE.KANTEI_UNIT
                    ReadLines = File.ReadAllLines(deviceIDList.Item(deviceID) & "\Appraise.lck", System.Text.Encoding.GetEncoding("shift_jis"))
                End If
                ' If neither lock file exists, ReadLines stays empty, so ReadLines(0) throws and
                ' the disk is skipped.
                If mode = USB_MODE.NORMAL Or mode = USB_MODE.KANTEI_UNIT Then
                    Dim mykeys() As String = ReadLines(0).Split(","c)
                    Dim tstr As String = pnpDeviceID(UBound(pnpDeviceID))
                    Dim convstr As String = ""
                    For Each c As Char In tstr.Trim()
                        ' Each character becomes two uppercase hex digits of its code, so "AB1"
                        ' becomes "414231".
                        convstr = convstr & String.Format("{0,0:X2}", Convert.ToInt16(c))
                    Next
                    If mykeys(1) = convstr Then
                        ' The first field counts only if its third character is "1". It is then
                        ' parsed whole, so "001234" gives 1234.
                        If mykeys(0).Substring(2, 1) = "1" Then
                            SOFTNO = Long.Parse(mykeys(0))
                            Return True
                        End If
                    End If
                End If
            Catch ex As Exception
                'イベントビューアには出さない
            End Try

        Next
        Return False    'USB?????キーが見つからない

    End Function

End Module
