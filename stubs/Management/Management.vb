' Stands in for System.Management (WMI), which Mono does not implement: answers the WQL queries
' that Module_USBKey sends (Win32_DiskDrive, Win32_DiskDriveToDiskPartition,
' Win32_LogicalDiskToPartition) from this machine's disks in /sys/block and mounts in /proc/mounts.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObject
        Friend ReadOnly ClassName As String
        Private ReadOnly m_Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal sClassName As String, ByVal ParamArray namesAndValues() As String)
            ClassName = sClassName
            For i As Integer = 0 To namesAndValues.Length - 1 Step 2
                m_Properties(namesAndValues(i)) = namesAndValues(i + 1)
            Next
        End Sub

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Return m_Properties(propertyName)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of ManagementObject)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly m_Query As String

        Private Declare Ansi Function readlink Lib "libc" (ByVal path As String, ByVal buf() As Byte, ByVal bufsiz As Integer) As Integer

        Public Sub New(ByVal scope As String, ByVal queryString As String)
            m_Query = queryString
        End Sub

        ''' <summary>
        ''' Runs "SELECT * FROM Class [WHERE Property='Value']". Each disk of /sys/block with a
        ''' device (USB when its sysfs path runs through a USB bus) is PHYSICALDRIVEn, its
        ''' partitions (or the disk itself when it has none) are "Disk #n, Partition #m", and each
        ''' mount point of a partition in /proc/mounts is its logical disk.
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            Dim mQuery As Match = Regex.Match(m_Query, "FROM\s+(\w+)(?:\s+WHERE\s+(\w+)\s*=\s*'([^']*)')?", RegexOptions.IgnoreCase)
            Dim all As New List(Of ManagementObject)
            Dim mounts()() As String = File.ReadAllLines("/proc/mounts").Select(Function(s) s.Split(" "c)).ToArray()
            Dim nDisk As Integer = 0
            For Each sBlock As String In Directory.GetDirectories("/sys/block").OrderBy(Function(s) s)
                If Not Directory.Exists(sBlock & "/device") OrElse Path.GetFileName(sBlock).StartsWith("sr") Then Continue For
                Dim buf(4095) As Byte
                Dim sDevice As String = Path.GetFullPath("/sys/block/" & Text.Encoding.ASCII.GetString(buf, 0, Math.Max(readlink(sBlock, buf, buf.Length), 0)))
                Dim bUsb As Boolean = sDevice.Contains("/usb")
                Dim sSerial As String = ReadAttribute(sBlock & "/device/serial")
                Dim sDir As String = sDevice
                Do While bUsb AndAlso sDir.Length > 5 AndAlso Not File.Exists(sDir & "/idVendor")
                    sDir = Path.GetDirectoryName(sDir)
                Loop
                If bUsb Then sSerial = ReadAttribute(sDir & "/serial")
                Dim sDrive As String = "\\.\PHYSICALDRIVE" & nDisk
                all.Add(New ManagementObject("Win32_DiskDrive", "DeviceID", sDrive, "InterfaceType", If(bUsb, "USB", "SCSI"),
                    "PNPDeviceID", If(bUsb, "USBSTOR", "SCSI") & "\DISK&VEN_" & ReadAttribute(sBlock & "/device/vendor") & "&PROD_" & ReadAttribute(sBlock & "/device/model") & "&REV_" & ReadAttribute(sBlock & "/device/rev") & "\" & sSerial & "&0"))
                Dim partitions As List(Of String) = Directory.GetDirectories(sBlock).Where(Function(s) File.Exists(s & "/partition")).OrderBy(Function(s) CInt(ReadAttribute(s & "/partition"))).ToList()
                If partitions.Count = 0 Then partitions.Add(sBlock)
                For i As Integer = 0 To partitions.Count - 1
                    Dim sPartition As String = ObjectPath("Win32_DiskPartition", "Disk #" & nDisk & ", Partition #" & i)
                    all.Add(New ManagementObject("Win32_DiskDriveToDiskPartition", "Antecedent", ObjectPath("Win32_DiskDrive", sDrive), "Dependent", sPartition))
                    For Each mount As String() In mounts.Where(Function(m) m(0) = "/dev/" & Path.GetFileName(partitions(i)))
                        Dim sMountPoint As String = Regex.Replace(mount(1), "\\([0-7]{3})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 8)))
                        all.Add(New ManagementObject("Win32_LogicalDiskToPartition", "Antecedent", sPartition, "Dependent", ObjectPath("Win32_LogicalDisk", sMountPoint)))
                    Next
                Next
                nDisk += 1
            Next
            Dim result As New ManagementObjectCollection
            result.Items.AddRange(all.Where(Function(o) String.Equals(o.ClassName, mQuery.Groups(1).Value, StringComparison.OrdinalIgnoreCase) AndAlso
                (Not mQuery.Groups(2).Success OrElse String.Equals(CStr(o.GetPropertyValue(mQuery.Groups(2).Value)), mQuery.Groups(3).Value, StringComparison.OrdinalIgnoreCase))))
            Return result
        End Function

        ''' <summary>
        ''' A sysfs attribute's text with spaces as underscores, as in PNP device IDs; "" when absent.
        ''' </summary>
        Private Shared Function ReadAttribute(ByVal sFile As String) As String
            Return If(File.Exists(sFile), File.ReadAllText(sFile).Trim().Replace(" "c, "_"c), "")
        End Function

        ''' <summary>
        ''' The WMI path of an instance: \\HOST\root\cimv2:Class.DeviceID="id", backslashes doubled.
        ''' </summary>
        Private Shared Function ObjectPath(ByVal sClassName As String, ByVal sDeviceID As String) As String
            Return "\\" & Environment.MachineName & "\root\cimv2:" & sClassName & ".DeviceID=""" & sDeviceID.Replace("\", "\\") & """"
        End Function
    End Class

End Namespace
