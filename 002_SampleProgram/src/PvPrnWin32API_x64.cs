/*
 * Declares the managed entry points into the native printer library PvPrnWin32API_x64.dll through
 * P/Invoke, so the rest of the program can connect to a printer, lay out label content and print
 * by calling static methods. Every declaration uses the stdcall convention. The runtime loads the
 * library on the first call to any of them, throwing DllNotFoundException if it cannot be found or
 * BadImageFormatException if its bitness does not match the process. LPStr parameters are
 * converted to the system ANSI code page, which can replace characters outside it, and LPWStr
 * parameters are passed as UTF-16.
 */
using System.Runtime.InteropServices;

namespace SampleProgram
{
    /// <summary>
    /// Holds only static extern methods and no fields, so nothing on the managed side tracks
    /// whether a connection is open or enforces an order of calls.
    /// </summary>
    class PvPrnWin32API_x64
    {
        /// <summary>
        /// Returns an int rather than a bool. The port name goes as ANSI, so only names that fit
        /// the current code page arrive intact, and the serial settings are passed through
        /// unchanged.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern int ConnectPrinter(
            [In] int nInterface, 
            [In, MarshalAs(UnmanagedType.LPStr)] string szPortName, 
            [In] int nBaudRate, 
            [In] int nDataBits, 
            [In] int nParity, 
            [In] int nStopBits, 
            [In] int nFlowControl);

        /// <summary>
        /// Takes the same parameter list as ConnectPrinter but sends the port name as UTF-16, for
        /// names outside the ANSI code page.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern int ConnectPrinterW(
            [In] int nInterface, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string szPortName, 
            [In] int nBaudRate, 
            [In] int nDataBits, 
            [In] int nParity, 
            [In] int nStopBits, 
            [In] int nFlowControl);

        /// <summary>
        /// The bool return is marshalled as a 4-byte Win32 BOOL, so any nonzero native result reads
        /// as true. The same default applies to every bool return and parameter in this class.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool DisconnectPrinter();

        /// <summary>
        /// Returns the resolution as a plain int with no managed conversion, so anything that
        /// scales positions from it gets exactly what the library reports.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern int GetPrinterDPI();

        /// <summary>
        /// The data goes as a null-terminated ANSI string, so an embedded '\0' cuts the payload
        /// short.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool Print1DBarcode(
            [In] int nHorizontalPos, 
            [In] int nVerticalPos, 
            [In] int nBarcodeType, 
            [In] int nNarrowBarWidth,
            [In] int nWideBarWidth,
            [In] int nBarcodeHeight, 
            [In] int nRotation, 
            [In] int nHRI,
            [In, MarshalAs(UnmanagedType.LPStr)] string pData);

        /// <summary>
        /// Binds the same export to a byte array, which lets callers pass raw bytes that no ANSI
        /// conversion would produce. The C# overload is picked at compile time by argument type,
        /// and no length argument accompanies the array.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool Print1DBarcode(
            [In] int nHorizontalPos,
            [In] int nVerticalPos,
            [In] int nBarcodeType,
            [In] int nNarrowBarWidth,
            [In] int nWideBarWidth,
            [In] int nBarcodeHeight,
            [In] int nRotation,
            [In] int nHRI, 
            [In] byte[] pData);

        /// <summary>
        /// The text is converted to ANSI. Use PrintDeviceFontW for text outside the code page.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintDeviceFont(
            [In] int nHorizontalPos, 
            [In] int nVerticalPos, 
            [In] int nFontName, 
            [In] int nHorizontalMulti, 
            [In] int nVerticalMulti, 
            [In] int nRotation, 
            [In] bool bBold, 
            [In, MarshalAs(UnmanagedType.LPStr)] string szText);

        /// <summary>
        /// Adds a leading nCodePage argument ahead of the same parameters as PrintDeviceFont, and
        /// sends the text as UTF-16.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintDeviceFontW(
            [In] int nCodePage,
            [In] int nHorizontalPos, 
            [In] int nVerticalPos, 
            [In] int nFontName, 
            [In] int nHorizontalMulti, 
            [In] int nVerticalMulti, 
            [In] int nRotation, 
            [In] bool bBold, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string szText);

        /// <summary>
        /// Four ints and two bools are passed positionally. Because most of them share the int
        /// type, swapping arguments at a call site still compiles and silently changes the
        /// settings.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool SetConfigOfPrinter(
            [In] int nSpeed, 
            [In] int nDensity, 
            [In] int nOrientation, 
            [In] bool bAutoCut, 
            [In] int nCuttingPeriod, 
            [In] bool bBackFeeding);

        /// <summary>
        /// Both counts are plain ints passed without managed checks, so zero or negative values
        /// reach the library as they are.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool Prints([In] int nLabelSet, [In] int nCopiesOfEachLabel);

        /// <summary>
        /// Passing a code page here does not change how this class marshals LPStr strings, which
        /// still use the process ANSI code page.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool SetCharacterset([In] int nInternationalCharacterSet, [In] int nCodepage);

        /// <summary>
        /// Seven ints are passed positionally. The declared order is the contract with the native
        /// export, so a call must match it exactly.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool SetPaper(
            [In] int nHorizontalMagin, 
            [In] int nVerticalMargin, 
            [In] int nPaperWidth, 
            [In] int nPaperLength, 
            [In] int nMediaType,
            [In] int nOffSet,
            [In] int nGapLengthORThicknessOfBlackLine);

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool ClearBuffer();

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintBlock(
            [In] int nHorizontalStartPos, 
            [In] int nVerticalStartPos, 
            [In] int nHorizontalEndPos, 
            [In] int nVerticalEndPos, 
            [In] int nOption, 
            [In] int nThickness);

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintCircle(
            [In] int nHorizontalStartPos, 
            [In] int nVerticalStartPos, 
            [In] int nDiameter, 
            [In] int nMulti);

        /// <summary>
        /// The string is sent as ANSI bytes, and bAddCrLf travels only as a BOOL flag; the string
        /// itself is not altered on the managed side.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintDirect([In, MarshalAs(UnmanagedType.LPStr)] string pDirectData, [In] bool bAddCrLf);

        /// <summary>
        /// Both the font name and the text go as ANSI strings. PrintTrueFontW has the identical
        /// layout with both strings sent as UTF-16.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintTrueFont(
            [In] int nXPos, 
            [In] int nYPos, 
            [In, MarshalAs(UnmanagedType.LPStr)] string strFontName, 
            [In] int nFontSize, 
            [In] int nRotaion, 
            [In] bool bItalic, 
            [In] bool bBold, 
            [In] bool bUnderline, 
            [In, MarshalAs(UnmanagedType.LPStr)] string strText, 
            [In] bool bDataCompression);

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintTrueFontW(
            [In] int nXPos, 
            [In] int nYPos, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string strFontName, 
            [In] int nFontSize, 
            [In] int nRotaion, 
            [In] bool bItalic, 
            [In] bool bBold, 
            [In] bool bUnderline, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string strText, 
            [In] bool bDataCompression);

        /// <summary>
        /// FontSelection, RightSideCharSpacing and TextAlignment are passed as strings rather than
        /// ints, and all of them, like pData, are ANSI.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintVectorFont(
            [In] int nXPos, 
            [In] int nYPos, 
            [In, MarshalAs(UnmanagedType.LPStr)] string FontSelection, 
            [In] int FontWidth, 
            [In] int FontHeight, 
            [In, MarshalAs(UnmanagedType.LPStr)] string RightSideCharSpacing, 
            [In] bool bBold, 
            [In] bool ReversePrinting, 
            [In] bool TextStyle, 
            [In] int Rotation, 
            [In, MarshalAs(UnmanagedType.LPStr)] string TextAlignment, 
            [In] int TextDirection, 
            [In, MarshalAs(UnmanagedType.LPStr)] string pData);

        /// <summary>
        /// Only pData is UTF-16 here. FontSelection, RightSideCharSpacing and TextAlignment stay
        /// ANSI, exactly as in PrintVectorFont.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintVectorFontW(
            [In] int nXPos, 
            [In] int nYPos, 
            [In, MarshalAs(UnmanagedType.LPStr)] string FontSelection, 
            [In] int FontWidth, 
            [In] int FontHeight, 
            [In, MarshalAs(UnmanagedType.LPStr)] string RightSideCharSpacing, 
            [In] bool bBold, 
            [In] bool ReversePrinting, 
            [In] bool TextStyle, 
            [In] int Rotation, 
            [In, MarshalAs(UnmanagedType.LPStr)] string TextAlignment, 
            [In] int TextDirection, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string pData);

        /// <summary>
        /// The data goes as ANSI, and this class has no wide variant, so text outside the code page
        /// cannot pass through unchanged.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintQRCode(
            [In] int nXPos, 
            [In] int nYPos, 
            [In] int nModel, 
            [In] int nECCLevel, 
            [In] int nSize, 
            [In] int nRotation, 
            [In, MarshalAs(UnmanagedType.LPStr)] string pData);

        /// <summary>
        /// Takes twelve positional arguments: ten ints, one bool and the ANSI data string. Ten ints
        /// in a row mean a swapped pair compiles without any error.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintPDF417(
            [In] int nXPos, 
            [In] int nYPos, 
            [In] int nMaxRow,
            [In] int nMaxCol,
            [In] int nECLevel,
            [In] int nDataType,
            [In] bool bHRI,
            [In] int nOriginPoint,
            [In] int nModuleWidth,
            [In] int nBarHeight, 
            [In] int nRotation, 
            [In, MarshalAs(UnmanagedType.LPStr)] string pData);

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintDataMatrix(
            [In] int nXPos, 
            [In] int nYPos, 
            [In] int nSize, 
            [In] bool bReverse, 
            [In] int nRotation, 
            [In, MarshalAs(UnmanagedType.LPStr)] string pData);

        /// <summary>
        /// The file name goes as ANSI, so a path with characters outside the code page needs
        /// PrintBitmapFileW, which sends it as UTF-16.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintBitmapFile(
            [In] int nHorizontalStartPos,
            [In] int nVerticalStartPos, 
            [In, MarshalAs(UnmanagedType.LPStr)] string pBitmapFilename, 
            [In] int nDither,
            [In] bool bDataCompression);

        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PrintBitmapFileW(
            [In] int nHorizontalStartPos,
            [In] int nVerticalStartPos, 
            [In, MarshalAs(UnmanagedType.LPWStr)] string pBitmapFilename, 
            [In] int nDither,
            [In] bool bDataCompression);

        /// <summary>
        /// Returns a raw int status rather than a bool, and no managed code here interprets it.
        /// </summary>
        [DllImport("PvPrnWin32API_x64.dll", CallingConvention = CallingConvention.StdCall)]
        public static extern int CheckStatus();
    }
}
