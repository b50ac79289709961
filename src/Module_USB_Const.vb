' Constants, enums, structures and native declarations for a USB camera or measuring device, image
' display and file dialogs. It declares kernel32 file calls, GDI bitmap drawing, a vendor USB DLL
' and a decoding DLL that converts YUV planes to RGB. The structures mirror Win32 layouts and are
' passed by reference to the drawing calls. Handles from the open calls flow into the pipe, read
' and close calls. The module holds no runtime state.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Module Module_USB_Const
    '---------------------------------------------------------------------------
    '	USB API to Visual Basic ؕϊ    2005/02/07
    '----------------------------------------------------------------------------
    'kokuryu.dll -----------------------------------------------------------
    '   USB I/O DLL     Ver 1.00
    '
    '----------------------------------------------------------------------------
    '
    '	constants
    '
    '----------------------------------------------------------------------------
    '   bit mask
    Public Enum MASK_PARAMETER As Integer
        ''' <summary>
        ''' Each value is a single distinct bit, so several can be OR-ed into one Integer: VENDOR Or
        ''' PRODUCT gives &amp;HC.
        ''' </summary>
        KUSB_MASK_NO = &H0

        KUSB_MASK_CLASS = &H1

        KUSB_MASK_SUBCLASS = &H2

        KUSB_MASK_VENDOR = &H4

        KUSB_MASK_PRODUCT = &H8

        KUSB_MASK_BCDDEVICE = &H10
    End Enum
    '   error code

    Public Enum c_KUSB_ERR As Integer
        ''' <summary>
        ''' Result codes are grouped by their high digit: 0 to 2 for general outcome, &amp;H1x for
        ''' sample count, &amp;H2x for image or parameter faults, and &amp;HFF for cancel.
        ''' </summary>
        c_SOKUTEI_OK = 0

        c_SOKUTEI_ERR = 1

        c_SOKUTEI_STOP = 2

        c_SOKUTEI_NO_SAMPLE = &H10

        c_SOKUTEI_WANT_SAMPLE = &H11

        c_SOKUTEI_MANY_SAMPLE = &H12

        c_SOKUTEI_GAZOU_ERR = &H20

        c_SOKUTEI_PARAM_ERR = &H21

        c_SOKUTEI_CANCEL = &HFF
    End Enum

    '	Windows API
    Declare Function ReadFile Lib "kernel32" (ByVal hFile As IntPtr, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Integer
    ''' <summary>
    ''' Declare without Unicode marshals the String as ANSI, so the byte count refers to the
    ''' converted bytes.
    ''' </summary>
    Declare Function WriteFile Lib "kernel32" (ByVal hFile As IntPtr, ByVal lpBuffer As String, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    '
    '	For Error Code
    Declare Function GetLastError Lib "kernel32" () As Integer			' 90/04/23

    '	For Bit MAP┴──
    Public Structure RGBQUAD
        ''' <summary>
        ''' Field order blue, green, red, reserved matches the 4-byte GDI colour entry.
        ''' </summary>
        Dim rgbBlue As Byte
        Dim rgbGreen As Byte
        Dim rgbRed As Byte
        Dim rgbReserved As Byte
    End Structure
    Public Structure BITMAPINFOHEADER
        ''' <summary>
        ''' The header's fields add up to 40 bytes, and biSize must hold that size.
        ''' </summary>
        Dim biSize As Integer
        Dim biWidth As Integer
        ''' <summary>
        ''' In GDI a positive height means rows stored bottom-up, and a negative height means
        ''' top-down.
        ''' </summary>
        Dim biHeight As Integer
        Dim biPlanes As Short
        Dim biBitCount As Short
        Dim biCompression As Integer
        Dim biSizeImage As Integer
        Dim biXPelsPerMeter As Integer
        Dim biYPelsPerMeter As Integer
        Dim biClrUsed As Integer
        Dim biClrImportant As Integer
    End Structure

    ' The BITMAPINFO structure combines the BITMAPINFOHEADER and the RGBQUAD
    ' array needed for defining the dimensions and colors of the bitmap.  Note
    ' that bmiColors is actually a place holder.  For 24-bit true color
    ' bitmaps the array does not exist and pixels are referenced with
    ' 3 byte BGR triples.
    Public Structure BITMAPINFO
        Dim bmiHeader As BITMAPINFOHEADER
        ''' <summary>
        ''' Holds only one palette entry, so a palette with more entries cannot be described by this
        ''' structure alone.
        ''' </summary>
        Dim bmiColors As RGBQUAD
    End Structure

    ''' <summary>
    ''' DIB rows are padded to 4-byte multiples: a 24-bit row 10 pixels wide takes 30 bytes and is
    ''' stored as 32.
    ''' </summary>
    Declare Function SetDIBitsToDevice Lib "gdi32" (ByVal hdc As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal SrcX As Integer, ByVal SrcY As Integer, ByVal Scan As Integer, ByVal NumScans As Integer, ByVal Bits() As Byte, ByRef BitsInfo As BITMAPINFO, ByVal wUsage As Integer) As Integer

    ''' <summary>
    ''' COLORONCOLOR (3) drops eliminated rows and columns instead of blending them when shrinking.
    ''' </summary>
    Declare Function SetStretchBltMode Lib "gdi32" (ByVal hdc As Integer, ByVal nStretchMode As Integer) As Integer

    Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer,
    ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As ROP) As Boolean
    Public Enum ROP As Integer
        ''' <summary>
        ''' Standard GDI raster-operation codes. SRCCOPY2 has the same value as the separate SRCCOPY
        ''' constant.
        ''' </summary>
        SRCCOPY2 = &HCC0020
        SRCPAINT = &HEE0086
        SRCAND = &H8800C6
        SRCINVERT = &H660046
        SRCERASE = &H440328
        NOTSRCCOPY = &H330008
        NOTSRCERASE = &H1100A6
        MERGECOPY = &HC000CA
        MERGEPAINT = &HBB0226
        PATCOPY = &HF00021
        PATPAINT = &HFB0A09
        PATINVERT = &H5A0049
        DSTINVERT = &H550009
        BLACKNESS = &H42
        WHITENESS = &HFF0062
    End Enum
    Public Const INVALID_HANDLE_VALUE = -1
    Public Const DIB_RGB_COLORS = 0 '  color table in RGBs

    '   For SetStretchBltMode()
    Public Const COLORONCOLOR = 3
    Public Const SRCCOPY As Integer = &HCC0020

    'Add 1-31-2005 Start
    Public Structure OPENFILENAME
        ''' <summary>
        ''' Must be set to the structure's marshalled size before the dialog call.
        ''' </summary>
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustrFilter As Integer
        Dim nFilterIndex As Integer
        ''' <summary>
        ''' Must be pre-filled to nMaxFile characters so the dialog has room to write the chosen
        ''' path.
        ''' </summary>
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustrData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure


    Public Const OFN_ALLOWMULTISELECT = &H200
    Public Const OFN_CREATEPROMPT = &H2000
    Public Const OFN_EXTENSIONDIFFERENT = &H400
    Public Const OFN_FILEMUSTEXIST = &H1000
    Public Const OFN_HIDEREADONLY = &H4
    Public Const OFN_NOCHANGEDIR = &H8
    Public Const OFN_NOREADONLYRETURN = &H8000
    Public Const OFN_NOVALIDATE = &H100
    Public Const OFN_OVERWRITEPROMPT = &H2
    Public Const OFN_PATHMUSTEXIST = &H800
    Public Const OFN_READONLY = &H1
    Public Const OFN_SHAREAWARE = &H4000
    Public Const OFN_SHOWHELP = &H10
    Public Const OFN_EXPLORER = &H80000    '  new look commdlg
    ''' <summary>
    ''' Written in decimal: 1048576 is &amp;H100000 and 2097152 is &amp;H200000, the next two flag
    ''' bits.
    ''' </summary>
    Public Const OFN_NODEREFERENCELINKS = 1048576
    Public Const OFN_LONGNAMES = 2097152
    'Add 1-31-2005 End


    '各種ＤＬＬ
    Declare Function KUSB_Open_mask Lib "kokuryu.dll" (ByVal flag As Integer, ByVal Class_ As Byte, ByVal SubClass As Byte, ByVal Vendor As Short, ByVal Product As Short, ByVal bcdDevice As Byte) As Integer
    Declare Function KUSB_Close Lib "kokuryu.dll" (ByVal hUSB As Integer) As Integer
    Declare Function KUSB_OpenPipe Lib "kokuryu.dll" (ByVal hUSB As Integer, ByVal Interface_num As Byte, ByVal pipe_num As Byte) As Integer

    'デコード＆変換Ｄｌｌ
    Declare Sub YUVtoRGB Lib "dct.dll" (ByVal strY As IntPtr, ByVal strU As IntPtr, ByVal strV As IntPtr, ByVal cR As IntPtr, ByVal cG As IntPtr, ByVal cB As IntPtr, ByVal cols As Integer, ByVal rows As Integer, ByVal iV As Integer)
    Declare Sub Expand Lib "dct.dll" (ByVal strY As IntPtr, ByVal strU As IntPtr, ByVal strV As IntPtr, ByVal cR As IntPtr, ByVal cG As IntPtr, ByVal cB As IntPtr, ByVal quality As Integer, ByVal cols As Integer, ByVal rows As Integer, ByVal iSyurui As Integer, ByVal iV As Integer)
    'OSが日本語？
    Declare Function GetSystemDefaultLangID Lib "kernel32" () As Integer


    '日本ＯＥＭコードページを得る=932 = 日本語


    Declare Function FlushFileBuffers Lib "kernel32" (ByVal hFile As IntPtr) As Integer

End Module
