''' <summary>
''' Declares Win32 entry points from user32 and kernel32 that the program uses to place windows,
''' read and change window attributes, query system metrics and rename files.
''' </summary>
Module modS0012

    ''' <summary>
    ''' Returns nonzero on success, and wFlags can tell Windows to ignore the position, size or
    ''' z-order arguments.
    ''' </summary>
    Public Declare Auto Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Auto Function GetWindowLong Lib "user32" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Returns the previous value, so callers usually read it with GetWindowLong first and change
    ''' only the bits they need.
    ''' </summary>
    Public Declare Auto Function SetWindowLong Lib "user32" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Public Declare Auto Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Returns zero on failure, including when the new name already exists.
    ''' </summary>
    Public Declare Auto Function MoveFile Lib "kernel32" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String) As Integer
End Module
