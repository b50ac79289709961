' Stands in for the kernel32.dll functions that the program calls (ini profile, disk free space,
' GlobalFree, GetOEMCP), which Mono cannot load; same names and signatures as the Declares.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Partial Module modS0012

    Public Function GetPrivateProfileInt(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim sbValue As New StringBuilder(256)
        If GetPrivateProfileString(lpApplicationName, lpKeyName, "", sbValue, sbValue.Capacity, lpFileName) = 0 Then Return nDefault
        Dim mNumber As Match = Regex.Match(sbValue.ToString(), "^[-+]?\d+")
        Return If(mNumber.Success, CInt(mNumber.Value), 0)
    End Function

    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = Nothing
        Dim i As Integer = FindProfileKey(lpFileName, lpApplicationName, lpKeyName, lines, Nothing, Nothing)
        Dim sValue As String = If(i < 0, If(lpDefault, "").TrimEnd(), lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim())
        ' Like the API, a value longer than nSize - 1 is cut off.
        If sValue.Length >= nSize Then sValue = sValue.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Length = 0
        lpReturnedString.Append(sValue)
        Return sValue.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = Nothing
        Dim enc As Encoding = Nothing
        Dim nSectionEnd As Integer
        Dim i As Integer = FindProfileKey(lpFileName, lpApplicationName, lpKeyName, lines, enc, nSectionEnd)
        Dim sLine As String = lpKeyName & "=" & lpString
        If i >= 0 Then
            lines(i) = sLine
        ElseIf nSectionEnd >= 0 Then
            lines.Insert(nSectionEnd + 1, sLine)
        Else
            lines.InsertRange(If(lines(lines.Count - 1) = "", lines.Count - 1, lines.Count), {"[" & lpApplicationName & "]", sLine})
        End If
        Try
            File.WriteAllText(lpFileName, String.Join(vbCrLf, lines), enc)
        Catch ex As Exception
            Return 0
        End Try
        Return 1
    End Function

    ''' <summary>
    ''' Reads the ini file (in the running culture's ANSI code page, as the API does, unless it
    ''' starts with a byte order mark) into lines, the last one being what follows the final line
    ''' break. Returns the index of the key's line in the section, or -1; nSectionEnd is the
    ''' section's last non-blank line, or -1 when it is missing. Section and key names match
    ''' without regard to case, as in the API.
    ''' </summary>
    Private Function FindProfileKey(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByRef lines As List(Of String), ByRef enc As Encoding, ByRef nSectionEnd As Integer) As Integer
        enc = Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage)
        lines = New List(Of String) From {""}
        nSectionEnd = -1
        If File.Exists(sFile) Then
            Using reader As New StreamReader(sFile, enc, True)
                lines = New List(Of String)(reader.ReadToEnd().Split({vbCrLf, vbLf}, StringSplitOptions.None))
                enc = reader.CurrentEncoding
            End Using
        End If
        Dim bInSection As Boolean = False
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then
                bInSection = String.Equals(s.Substring(1).Split("]"c)(0).Trim(), sSection, StringComparison.OrdinalIgnoreCase)
                If bInSection Then nSectionEnd = i
            ElseIf bInSection AndAlso s <> "" Then
                nSectionEnd = i
                If s.Contains("=") AndAlso String.Equals(s.Substring(0, s.IndexOf("="c)).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

End Module

Module Kernel32

    ''' <summary>
    ''' Free and total bytes of the mounted file system that holds lpRootPathName (the longest
    ''' mount point it starts with); the two Integer outputs are capped at Integer.MaxValue.
    ''' Returns 0 when no mount holds the path.
    ''' </summary>
    Public Function GetDiskFreeSpaceEx(ByVal lpRootPathName As String, ByRef lpFreeBytesAvailableToCaller As Integer, ByRef lpTotalNumberOfBytes As Integer, ByRef lpTotalNumberOfFreeBytes As ULong) As Integer
        Dim sPath As String = Path.GetFullPath(lpRootPathName.Replace("\", "/")).TrimEnd("/"c) & "/"
        Dim oDrive As DriveInfo = DriveInfo.GetDrives().Where(Function(d) sPath.StartsWith(d.Name.TrimEnd("/"c) & "/")).OrderBy(Function(d) d.Name.Length).LastOrDefault()
        If oDrive Is Nothing Then Return 0
        lpFreeBytesAvailableToCaller = CInt(Math.Min(oDrive.AvailableFreeSpace, Integer.MaxValue))
        lpTotalNumberOfBytes = CInt(Math.Min(oDrive.TotalSize, Integer.MaxValue))
        lpTotalNumberOfFreeBytes = CULng(oDrive.TotalFreeSpace)
        Return 1
    End Function

    ''' <summary>
    ''' Frees a block from the unmanaged heap; returns IntPtr.Zero on success.
    ''' </summary>
    Public Function GlobalFree(ByVal hMem As IntPtr) As IntPtr
        Runtime.InteropServices.Marshal.FreeHGlobal(hMem)
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' The running culture's OEM code page, as the system call answers on Windows.
    ''' </summary>
    Public Function GetOEMCP() As Long
        Return Globalization.CultureInfo.CurrentCulture.TextInfo.OEMCodePage
    End Function

End Module
