' Declares entry points of the 64-bit native PvPrnWin32API_x64.dll so Visual Basic code can call
' them through platform invoke, each Declare mapping an _x64-suffixed name onto the native export
' named in its Alias. Parameters marked LPStr are converted to the system ANSI code page before
' the call. The W-suffixed variants send some or all of their text as UTF-16 instead. Most drawing
' and setup calls report success as a Boolean, while connecting, reading the DPI and checking
' status return Integers. The DLL is loaded on the first call, so a missing file or export
' surfaces then as an exception, and it can only load into a 64-bit process.
Imports System.Runtime.InteropServices

''' <summary>
''' Being a Module, every declaration here is shared and callable without qualification from the
''' rest of the project.
''' </summary>
Public Module mdlPvPrnWin32API_x64

    ''' <summary>
    ''' Returns an Integer rather than a Boolean. The interface constants ISerial through IBluetooth
    ''' in mdlPvPrnWin32API are Integers suited to nInterface. The port name goes out as an ANSI
    ''' string.
    ''' </summary>
    Declare Function ConnectPrinter_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "ConnectPrinter" _
        (ByVal nInterface As Integer, _
         <MarshalAs(UnmanagedType.LPStr)> ByVal szPortName As String, _
         ByVal nBaudRate As Integer, _
         ByVal nDataBits As Integer, _
         ByVal nParity As Integer, _
         ByVal nStopBits As Integer, _
         ByVal nFlowControl As Integer _
         ) As Integer

    ''' <summary>
    ''' Same signature as ConnectPrinter_x64, but the port name is marshalled as UTF-16, so
    ''' characters outside the ANSI code page reach the native side unchanged.
    ''' </summary>
    Declare Function ConnectPrinterW_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "ConnectPrinterW" _
        (ByVal nInterface As Integer, _
         <MarshalAs(UnmanagedType.LPWStr)> ByVal szPortName As String, _
         ByVal nBaudRate As Integer, _
         ByVal nDataBits As Integer, _
         ByVal nParity As Integer, _
         ByVal nStopBits As Integer, _
         ByVal nFlowControl As Integer _
         ) As Integer

    ''' <summary>
    ''' No handle is passed to this or any other call here, so the open connection is held inside
    ''' the native library and every later call depends on an earlier successful connect.
    ''' </summary>
    Declare Function DisconnectPrinter_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "DisconnectPrinter" _
         () As Boolean

    Declare Function GetPrinterDPI_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "GetPrinterDPI" _
         () As Integer

    ''' <summary>
    ''' String overload: the data is converted to the ANSI code page, so characters that code page
    ''' cannot represent may be altered before the printer sees them.
    ''' </summary>
    Declare Function Print1DBarcode_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "Print1DBarcode" _
    (ByVal nHorizontalPos As Integer, _
     ByVal nVerticalPos As Integer, _
     ByVal nBarcodeType As Integer, _
     ByVal nNarrowBarWidth As Integer, _
     ByVal nWideBarWidth As Integer, _
     ByVal nBarcodeHeight As Integer, _
     ByVal nRotation As Integer, _
     ByVal nHRI As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pData As String _
     ) As Boolean

    ''' <summary>
    ''' Byte-array overload of the same export; Visual Basic picks it when pData is a Byte(). The
    ''' array is passed as a pointer to its elements with no character conversion, so the exact
    ''' bytes arrive.
    ''' </summary>
    Declare Function Print1DBarcode_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "Print1DBarcode" _
        (ByVal nHorizontalPos As Integer, _
        ByVal nVerticalPos As Integer, _
        ByVal nBarcodeType As Integer, _
        ByVal nNarrowBarWidth As Integer, _
        ByVal nWideBarWidth As Integer, _
        ByVal nBarcodeHeight As Integer, _
        ByVal nRotation As Integer, _
        ByVal nHRI As Integer, _
        ByVal pData As Byte() _
        ) As Boolean

    Declare Function PrintDeviceFont_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintDeviceFont" _
        (ByVal nHorizontalPos As Integer, _
        ByVal nVerticalPos As Integer, _
        ByVal nFontName As Integer, _
        ByVal nHorizontalMulti As Integer, _
        ByVal nVerticalMulti As Integer, _
        ByVal nRotation As Integer, _
        ByVal bBold As Boolean, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal szText As String _
         ) As Boolean

    ''' <summary>
    ''' Unlike PrintDeviceFont_x64, this variant takes a leading nCodePage argument, and the text is
    ''' sent as UTF-16.
    ''' </summary>
    Declare Function PrintDeviceFontW_x64 Lib _
            "PvPrnWin32API_x64.dll" _
            Alias "PrintDeviceFontW" _
            (ByVal nCodePage As Integer, _
            ByVal nHorizontalPos As Integer, _
            ByVal nVerticalPos As Integer, _
            ByVal nFontName As Integer, _
            ByVal nHorizontalMulti As Integer, _
            ByVal nVerticalMulti As Integer, _
            ByVal nRotation As Integer, _
            ByVal bBold As Boolean, _
            <MarshalAs(UnmanagedType.LPWStr)> ByVal szText As String _
             ) As Boolean

    ''' <summary>
    ''' Boolean arguments in a Declare are marshalled by default as a 4-byte Win32 BOOL, zero for
    ''' False and nonzero for True; the same holds for every Boolean return value in this module.
    ''' </summary>
    Declare Function SetConfigOfPrinter_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "SetConfigOfPrinter" _
        (ByVal nSpeed As Integer, _
        ByVal nDensity As Integer, _
        ByVal nOrientation As Integer, _
        ByVal bAutoCut As Boolean, _
        ByVal nCuttingPeriod As Integer, _
        ByVal bBackFeeding As Boolean _
        ) As Boolean

    Declare Function Prints_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "Prints" _
         (ByVal nLabelSet As Integer, _
        ByVal nCopiesOfEachLabel As Integer _
        ) As Boolean

    ''' <summary>
    ''' Takes the international character set and the code page in one call; values come from
    ''' SLCS_INTERNATIONAL_CHARSET and SLCS_CODEPAGE, whose numbering skips 7 and jumps from
    ''' FCP_CP928 at 17 to FCP_CP775 at 20.
    ''' </summary>
    Declare Function SetCharacterset_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "SetCharacterset" _
    (ByVal nInternationalCharacterSet As Integer, _
    ByVal nCodepage As Integer _
    ) As Boolean

    Declare Function SetPaper_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "SetPaper" _
    (ByVal nHorizontalMagin As Integer, _
    ByVal nVerticalMargin As Integer, _
    ByVal nPaperWidth As Integer, _
    ByVal nPaperLength As Integer, _
    ByVal nMediaType As Integer, _
    ByVal nOffSet As Integer, _
    ByVal nGapLengthORThicknessOfBlackLine As Integer _
    ) As Boolean

    Declare Function ClearBuffer_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "ClearBuffer" _
        () As Boolean

    Declare Function PrintBlock_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintBlock" _
    (ByVal nHorizontalStartPos As Integer, _
    ByVal nVerticalStartPos As Integer, _
    ByVal nHorizontalEndPos As Integer, _
    ByVal nVerticalEndPos As Integer, _
    ByVal nOption As Integer, _
    ByVal nThickness As Integer _
    ) As Boolean

    Declare Function PrintCircle_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintCircle" _
        (ByVal nHorizontalStartPos As Integer, _
        ByVal nVerticalStartPos As Integer, _
        ByVal nDiameter As Integer, _
        ByVal nMulti As Integer _
        ) As Boolean

    ''' <summary>
    ''' The whole string goes through ANSI conversion, so non-ANSI characters in raw printer data
    ''' may be altered.
    ''' </summary>
    Declare Function PrintDirect_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintDirect" _
         (<MarshalAs(UnmanagedType.LPStr)> ByVal pDirectData As String, _
        ByVal bAddCrLf As Boolean _
        ) As Boolean

    Declare Function PrintTrueFont_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintTrueFont" _
        (ByVal nXPos As Integer, _
        ByVal nYPos As Integer, _
         <MarshalAs(UnmanagedType.LPStr)> ByVal strFontName As String, _
        ByVal nFontSize As Integer, _
        ByVal nRotaion As Integer, _
        ByVal bItalic As Boolean, _
        ByVal bBold As Boolean, _
        ByVal bUnderline As Boolean, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal strText As String, _
         ByVal bDataCompression As Boolean _
         ) As Boolean

    ''' <summary>
    ''' Both the font name and the text are marshalled as UTF-16, unlike PrintTrueFont_x64 where
    ''' both are ANSI.
    ''' </summary>
    Declare Function PrintTrueFontW_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintTrueFontW" _
        (ByVal nXPos As Integer, _
        ByVal nYPos As Integer, _
         <MarshalAs(UnmanagedType.LPWStr)> ByVal strFontName As String, _
        ByVal nFontSize As Integer, _
        ByVal nRotaion As Integer, _
        ByVal bItalic As Boolean, _
        ByVal bBold As Boolean, _
        ByVal bUnderline As Boolean, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal strText As String, _
         ByVal bDataCompression As Boolean _
         ) As Boolean

    Declare Function PrintVectorFont_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintVectorFont" _
    (ByVal nXPos As Integer, _
    ByVal nYPos As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal FontSelection As String, _
    ByVal FontWidth As Integer, _
    ByVal FontHeight As Integer, _
    <MarshalAs(UnmanagedType.LPStr)> ByVal RightSideCharSpacing As String, _
    ByVal bBold As Boolean, _
    ByVal ReversePrinting As Boolean, _
    ByVal TextStyle As Boolean, _
    ByVal Rotation As Integer, _
    <MarshalAs(UnmanagedType.LPStr)> ByVal TextAlignment As String, _
    ByVal TextDirection As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pData As String _
     ) As Boolean

    ''' <summary>
    ''' Only pData is UTF-16 here; FontSelection, RightSideCharSpacing and TextAlignment stay ANSI,
    ''' so an alignment such as LEFTALIGN "L" from mdlPvPrnWin32API is sent as one byte plus a
    ''' terminator.
    ''' </summary>
    Declare Function PrintVectorFontW_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintVectorFontW" _
        (ByVal nXPos As Integer, _
        ByVal nYPos As Integer, _
         <MarshalAs(UnmanagedType.LPStr)> ByVal FontSelection As String, _
        ByVal FontWidth As Integer, _
        ByVal FontHeight As Integer, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal RightSideCharSpacing As String, _
        ByVal bBold As Boolean, _
        ByVal ReversePrinting As Boolean, _
        ByVal TextStyle As Boolean, _
        ByVal Rotation As Integer, _
        <MarshalAs(UnmanagedType.LPStr)> ByVal TextAlignment As String, _
        ByVal TextDirection As Integer, _
         <MarshalAs(UnmanagedType.LPWStr)> ByVal pData As String _
         ) As Boolean

    Declare Function PrintPDF417_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintPDF417" _
    (ByVal nXPos As Integer, _
    ByVal nYPos As Integer, _
    ByVal nMaxRow As Integer, _
    ByVal nMaxCol As Integer, _
    ByVal nECLevel As Integer, _
    ByVal nDataType As Integer, _
    ByVal bHRI As Boolean, _
    ByVal nOriginPoint As Integer, _
    ByVal nModuleWidth As Integer, _
    ByVal nBarHeight As Integer, _
    ByVal nRotation As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pData As String _
     ) As Boolean

    ''' <summary>
    ''' nModel, nECCLevel and nSize correspond to the SLCS_QRCODE_MODEL, SLCS_QRCODE_ECC_LEVEL and
    ''' SLCS_QRCODE_SIZE enums, all of which start at 1 rather than 0.
    ''' </summary>
    Declare Function PrintQRCode_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintQRCode" _
    (ByVal nXPos As Integer, _
    ByVal nYPos As Integer, _
    ByVal nModel As Integer, _
    ByVal nECCLevel As Integer, _
    ByVal nSize As Integer, _
    ByVal nRotation As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pData As String _
     ) As Boolean

    Declare Function PrintDataMatrix_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintDataMatrix" _
    (ByVal nXPos As Integer, _
    ByVal nYPos As Integer, _
    ByVal nSize As Integer, _
    ByVal bReverse As Boolean, _
    ByVal nRotation As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pData As String _
    ) As Boolean

    ''' <summary>
    ''' The file name is converted to ANSI, so a path containing characters outside the code page
    ''' needs PrintBitmapFileW_x64 instead.
    ''' </summary>
    Declare Function PrintBitmapFile_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "PrintBitmapFile" _
    (ByVal nHorizontalStartPos As Integer, _
    ByVal nVerticalStartPos As Integer, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal pBitmapFilename As String, _
    ByVal nDither As Integer, _
     ByVal bDataCompression As Boolean _
     ) As Boolean

    ''' <summary>
    ''' bDataCompression is an Integer here where PrintBitmapFile_x64 takes a Boolean; both travel
    ''' as 4-byte values, so passing 0 matches False and 1 matches True.
    ''' </summary>
    Declare Function PrintBitmapFileW_x64 Lib _
        "PvPrnWin32API_x64.dll" _
        Alias "PrintBitmapFileW" _
        (ByVal nHorizontalStartPos As Integer, _
        ByVal nVerticalStartPos As Integer, _
         <MarshalAs(UnmanagedType.LPWStr)> ByVal pBitmapFilename As String, _
        ByVal nDither As Integer, _
         ByVal bDataCompression As Integer _
         ) As Boolean

    ''' <summary>
    ''' Returns an Integer, and the ERR_CODE constants in mdlPvPrnWin32API are single bits plus the
    ''' negatives -1 and -2. A non-negative result can therefore be tested flag by flag, e.g.
    ''' (result And ERR_CODE_PAPER_EMPTY) &lt;&gt; 0 is True for &amp;HC0 because &amp;HC0 And
    ''' &amp;H80 = &amp;H80.
    ''' </summary>
    Declare Function CheckStatus_x64 Lib _
    "PvPrnWin32API_x64.dll" _
    Alias "CheckStatus" _
        () As Integer

End Module
