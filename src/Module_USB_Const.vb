Option Explicit On

Module Module_USB_Const

    ''' <summary>
    ''' Mirrors the Windows BITMAPINFOHEADER, so the field order and sizes must stay as they are for
    ''' GDI to read it. biSize should hold the structure size, 40 bytes.
    ''' </summary>
    Public Structure BITMAPINFOHEADER
        Dim biSize As Integer
        Dim biWidth As Integer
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

    ''' <summary>
    ''' One palette entry, stored in the blue, green, red, reserved byte order that GDI expects.
    ''' </summary>
    Public Structure RGBQUAD
        Dim rgbBlue As Byte
        Dim rgbGreen As Byte
        Dim rgbRed As Byte
        Dim rgbReserved As Byte
    End Structure

    ''' <summary>
    ''' Has room for a single colour entry after the header.
    ''' </summary>
    Public Structure BITMAPINFO
        Dim bmiHeader As BITMAPINFOHEADER
        Dim bmiColors As RGBQUAD
    End Structure


    ''' <summary>
    ''' Follows the field order of the common dialog OPENFILENAME. Handles and pointers are declared
    ''' as 32-bit Integer and strings as String.
    ''' </summary>
    Public Structure OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustrFilter As Integer
        Dim nFilterIndex As Integer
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

    ''' <summary>
    ''' The Byte array is passed by value, which marshals a pointer to its data. A nonzero return
    ''' means success, and the count actually read comes back through lpNumberOfBytesRead.
    ''' </summary>
    Public Declare Function ReadFile Lib "kernel32" ( _
        ByVal hFile As IntPtr, lpBuffer() As Byte, _
        ByVal nNumberOfBytesToRead As Integer, _
        ByRef lpNumberOfBytesRead As Integer, _
        ByVal lpOverlapped As IntPtr) As Integer

    ''' <summary>
    ''' Declare marshals the String as ANSI by default, so nNumberOfBytesToWrite counts bytes of the
    ''' converted text, not characters.
    ''' </summary>
    Public Declare Function WriteFile Lib "kernel32" ( _
        ByVal hFile As IntPtr, ByVal lpBuffer As String, _
        ByVal nNumberOfBytesToWrite As Integer, _
        ByRef lpNumberOfBytesWritten As Integer, _
        ByVal lpOverlapped As Integer) As Integer

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    ''' <summary>
    ''' Should be read right after the failing call, before another API call replaces the value.
    ''' </summary>
    Public Declare Function GetLastError Lib "kernel32" () As Integer

    ''' <summary>
    ''' Bits is ByRef Byte, so passing the first element of a pixel array gives GDI the array's
    ''' address. BitsInfo describes that layout, and wUsage is normally DIB_RGB_COLORS.
    ''' </summary>
    Public Declare Function SetDIBitsToDevice Lib "gdi32" ( _
        ByVal hdc As IntPtr, _
        ByVal X As Integer, _
        ByVal Y As Integer, _
        ByVal dx As Integer, _
        ByVal dy As Integer, _
        ByVal SrcX As Integer, _
        ByVal SrcY As Integer, _
        ByVal Scan As Integer, _
        ByVal NumScans As Integer, _
        ByRef Bits As Byte, _
        ByRef BitsInfo As BITMAPINFO, _
        ByVal wUsage As Integer) As Integer

    ''' <summary>
    ''' Called with COLORONCOLOR before StretchBlt to choose how rows and columns are merged when an
    ''' image is shrunk.
    ''' </summary>
    Public Declare Function SetStretchBltMode Lib "gdi32" ( _
        ByVal hdc As Integer, _
        ByVal nStretchMode As Integer) As Integer

    Public Declare Function StretchBlt Lib "gdi32" ( _
        ByVal hdc As Integer, _
        ByVal X As Integer, _
        ByVal Y As Integer, _
        ByVal nWidth As Integer, _
        ByVal nHeight As Integer, _
        ByVal hSrcDC As Integer, _
        ByVal xSrc As Integer, _
        ByVal ySrc As Integer, _
        ByVal nSrcWidth As Integer, _
        ByVal nSrcHeight As Integer, _
        ByVal dwRop As Integer) As Integer

    ''' <summary>
    ''' Typed with the ROP enum so callers pass one of its raster codes. Returns True on success.
    ''' </summary>
    Public Declare Function BitBlt Lib "gdi32" ( _
        ByVal hDestDC As IntPtr, _
        ByVal X As Integer, _
        ByVal Y As Integer, _
        ByVal nWidth As Integer, _
        ByVal nHeight As Integer, _
        ByVal hSrcDC As IntPtr, _
        ByVal xSrc As Integer, _
        ByVal ySrc As Integer, _
        ByVal dwRop As ROP) As Boolean

    ''' <summary>
    ''' Result codes grouped by high nibble: 0x0 for overall outcome, 0x1 for sample state, 0x2 for
    ''' image and parameter errors, and 0xFF for cancel.
    ''' </summary>
    Public Enum c_KUSB_ERR
        c_sokutei_OK = &H0
        c_sokutei_Err = &H1
        c_SOKUTEI_STOP = &H2

        '機器不良検出
        c_SOKUTEI_NO_SAMPLE = &H10              '未装着
        c_SOKUTEI_WANT_SAMPLE = &H11
        c_SOKUTEI_MANY_SAMPLE = &H12         '測定時複数粒子装着
        c_SOKUTEI_GAZOU_ERR = &H20
        c_SOKUTEI_PARAM_ERR = &H21          'パラメータ設定誤り

        c_SOKUTEI_CANCEL = &HFF

    End Enum


    ''' <summary>
    ''' Flags from MASK_PARAMETER choose which of class, subclass, vendor, product and bcdDevice are
    ''' matched. Fields not selected by the mask are ignored.
    ''' </summary>
    Public Declare Function KUSB_Open_mask Lib "kokuryu.dll" ( _
            ByVal flag As Integer, _
            ByVal Class_ As Byte, ByVal SubClass As Byte, ByVal Vendor As Short, ByVal Product As Short, ByVal bcdDevice As Byte) As Integer

    Public Enum MASK_PARAMETER
        KUSB_MASK_NO = 0
        ''' <summary>
        ''' Each flag is a separate bit, so flags combine with Or. For example, VENDOR Or PRODUCT
        ''' gives 4 + 8 = 12.
        ''' </summary>
        KUSB_MASK_CLASS = 1 << 0
        KUSB_MASK_SUBCLASS = 1 << 1
        KUSB_MASK_VENDOR = 1 << 2
        KUSB_MASK_PRODUCT = 1 << 3
        KUSB_MASK_BCDDEVICE = 1 << 4
    End Enum


    Public Declare Function KUSB_Close Lib "kokuryu.dll" (ByVal hUSB As Integer) As Integer
    Public Declare Function KUSB_OpenPipe Lib "kokuryu.dll" (ByVal hUSB As Integer, ByVal Interface_num As Byte, ByVal pipe_num As Byte) As Integer


    Public Enum ROP
        ''' <summary>
        ''' These are the standard GDI raster operation codes. SRCCOPY2 has the same value as the
        ''' module constant SRCCOPY.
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

    ''' <summary>
    ''' The value Windows returns from a failed file open.
    ''' </summary>
    Public Const INVALID_HANDLE_VALUE As Integer = -1
    Public Const DIB_RGB_COLORS As Integer = 0
    Public Const COLORONCOLOR As Integer = &H3
    Public Const SRCCOPY As Integer = &HCC0020

    'ファイルダイアログ用定数
    Public Const OFN_ALLOWMULTISELECT As Integer = &H200                '複数のファイルが選択でき
    Public Const OFN_CREATEPROMPT As Integer = &H2000                   '選択されたファイルが不存在の場合、作
    Public Const OFN_EXTENSIONDIFFERENT As Integer = &H400              '拡張子の異なるファイルが選択される
    Public Const OFN_FILEMUSTEXIST As Integer = &H1000                  '選択されたファイルが不存在の場合、警
    Public Const OFN_HIDEREADONLY As Integer = &H4                      '読みとり専用チェックボックスを表示し
    Public Const OFN_NOCHANGEDIR As Integer = &H8                       'ソフトは現在のドライブ、ディレクトリ
    Public Const OFN_NOREADONLYRETURN As Integer = &H8000               '選択された”読取専用”ファイルなし
    Public Const OFN_NOVALIDATE As Integer = &H100                      'ファイル名の無効な文字は、すべて許可
    Public Const OFN_OVERWRITEPROMPT As Integer = &H2                   '既存ファイルのセーブが指定されている場
    Public Const OFN_PATHMUSTEXIST As Integer = &H800                   '有効なパス名を入力
    Public Const OFN_READONLY As Integer = &H1                          '読みとり専用チェックボックス初期状態
    Public Const OFN_SHAREAWARE As Integer = &H4000                     '共有違反のエラーが戻されてもソフトは
    Public Const OFN_SHOWHELP As Integer = &H10                         'ダイアログボックスにヘルプボタンを表
    ''' <summary>
    ''' Each flag is a single bit to be Or-ed into OPENFILENAME.flags. OFN_EXPLORER selects the
    ''' Explorer-style dialog.
    ''' </summary>
    Public Const OFN_EXPLORER As Integer = &H80000
    Public Const OFN_NODEREFERENCELINKS As Integer = &H100000
    Public Const OFN_LONGNAMES As Integer = &H200000

    ''' <summary>
    ''' The IntPtr parameters are raw addresses, so the Y, U, V inputs and R, G, B outputs must stay
    ''' fixed in memory during the call.
    ''' </summary>
    Public Declare Sub YUVtoRGB Lib "dct.dll" ( _
        ByVal strY As IntPtr, ByVal strU As IntPtr, ByVal strV As IntPtr, _
        ByVal cR As IntPtr, ByVal cG As IntPtr, ByVal cB As IntPtr, _
        ByVal cols As Integer, ByVal rows As Integer, ByVal iV As Integer)

    Public Declare Sub Expand Lib "dct.dll" ( _
        ByVal strY As IntPtr, ByVal strU As IntPtr, ByVal strV As IntPtr, _
        ByVal cR As IntPtr, ByVal cG As IntPtr, ByVal cB As IntPtr, _
        ByVal quality As Integer, ByVal cols As Integer, ByVal rows As Integer, ByVal iSyurui As Integer, ByVal iV As Integer)


    Declare Function GetSystemDefaultLangID Lib "kernel32" () As Integer
    ''' <summary>
    ''' Returns the OEM code page number, for example 932 on Japanese Windows.
    ''' </summary>
    Declare Function GetOEMCP Lib "kernel32" () As Integer
    Declare Function FlushFileBuffers Lib "kernel32" (ByVal hFile As Integer) As Integer
End Module
