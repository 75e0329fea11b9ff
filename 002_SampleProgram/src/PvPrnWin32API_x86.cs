/*
 * Declares platform-invoke bindings into the native PvPrnWin32API.dll library for a label printer:
 * opening and closing a port connection, setting paper, character set and print configuration,
 * drawing text, barcodes, 2D codes, shapes and bitmaps, printing label sets and reading status.
 * The class has no fields, so any connection or buffer state between calls lives on the native
 * side and is not checked here. Where an entry has a W twin, the plain one sends strings as ANSI
 * bytes in the system code page and the W one sends UTF-16. Boolean and Int32 results come back
 * straight from the native calls with no mapping in this class.
 */
using System;
using System.Runtime.InteropServices;

namespace SampleProgram
{
    /// <summary>
    /// Holds only static extern declarations, so nothing here loads the library until a method is
    /// first called. At that point the runtime looks for PvPrnWin32API.dll on the normal DLL search
    /// path: if the file is absent it throws DllNotFoundException, and if a named entry point is
    /// missing it throws EntryPointNotFoundException. No CharSet or calling convention is set, so
    /// the runtime defaults apply. Boolean results and parameters are marshalled as 4-byte Win32
    /// BOOL values, and any nonzero result reads as true.
    /// </summary>
    class PvPrnWin32API_x86
    {
        // Setting Communication Port 
        [DllImport("PvPrnWin32API.dll")]
        public static extern Int32 ConnectPrinter(Int32 nInterface, [MarshalAs(UnmanagedType.LPStr)] String szPortName, Int32 nBaudRate, Int32 nDataBits, Int32 nParity, Int32 nStopBits, Int32 nFlowControl);
        /// <summary>
        /// Takes the same arguments in the same order as ConnectPrinter. Only szPortName differs:
        /// it is passed as UTF-16 rather than as an ANSI string, where characters the code page
        /// cannot represent may be replaced during conversion. Like ConnectPrinter it returns a raw
        /// Int32 rather than a Boolean.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Int32 ConnectPrinterW(Int32 nInterface, [MarshalAs(UnmanagedType.LPWStr)] String szPortName, Int32 nBaudRate, Int32 nDataBits, Int32 nParity, Int32 nStopBits, Int32 nFlowControl);

        // Disconnecting the communication with the printer
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean DisconnectPrinter();

        // Getting DPI of printer
        [DllImport("PvPrnWin32API.dll")]
        public static extern Int32 GetPrinterDPI();

        // Printing 1D barcode
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean Print1DBarcode
            (Int32 nHorizontalPos, Int32 nVerticalPos, Int32 nBarcodeType, Int32 nNarrowBarWidth, Int32 nWideBarWidth, Int32 nBarcodeHeight, Int32 nRotation, Int32 nHRI,
                [MarshalAs(UnmanagedType.LPStr)] String pData);
        /// <summary>
        /// Overload that takes the barcode data as raw bytes instead of a string. The array goes
        /// across as a pointer with no code page conversion, so the caller fully controls the byte
        /// values. Unlike the string overload, the marshaller appends no terminating zero byte.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean Print1DBarcode
            (Int32 nHorizontalPos, Int32 nVerticalPos, Int32 nBarcodeType, Int32 nNarrowBarWidth, Int32 nWideBarWidth, Int32 nBarcodeHeight, Int32 nRotation, Int32 nHRI, Byte[] pData);

        // Printing text from device font
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintDeviceFont(Int32 nHorizontalPos, Int32 nVerticalPos, Int32 nFontName, Int32 nHorizontalMulti, Int32 nVerticalMulti, Int32 nRotation, Boolean bBold, [MarshalAs(UnmanagedType.LPStr)] String szText);
        /// <summary>
        /// Wide variant: only the text parameter is sent as UTF-16. The code page comes first,
        /// then the font and position arguments of PrintDeviceFont.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintDeviceFontW(Int32 nCodePage, Int32 nHorizontalPos, Int32 nVerticalPos, Int32 nFontName, Int32 nHorizontalMulti, Int32 nVerticalMulti, Int32 nRotation, Boolean bBold, [MarshalAs(UnmanagedType.LPWStr)] String szText);

        // Setting configuration of the printer
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean SetConfigOfPrinter(Int32 nSpeed, Int32 nDensity, Int32 nOrientation, Boolean bAutoCut, Int32 nCuttingPeriod, Boolean bBackFeeding);

        // Printing the label setted 
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean Prints(Int32 nLabelSet, Int32 nCopiesOfEachLabel);

        // Selecting International Character Sets and International Code Tables
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean SetCharacterset(Int32 nInternationalCharacterSet, Int32 nCodepage);

        // Setting size of the label
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean SetPaper(Int32 nHorizontalMagin, Int32 nVerticalMargin, Int32 nPaperWidth, Int32 nPaperLength, Int32 nMediaType, Int32 nOffSet, Int32 nGapLengthORThicknessOfBlackLine);

        // Clearing buffer 
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean ClearBuffer();

        // Printing block
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintBlock(Int32 nHorizontalStartPos, Int32 nVerticalStartPos, Int32 nHorizontalEndPos, Int32 nVerticalEndPos, Int32 nOption, Int32 nThickness);

        // Printing circle
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintCircle(Int32 nHorizontalStartPos, Int32 nVerticalStartPos, Int32 nDiameter, Int32 nMulti);

        // Printing direct data
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintDirect([MarshalAs(UnmanagedType.LPStr)] String pDirectData, Boolean bAddCrLf);

        // Printing TrueType font 
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintTrueFont(Int32 nXPos, Int32 nYPos, [MarshalAs(UnmanagedType.LPStr)] String strFontName,
                                                    Int32 nFontSize, Int32 nRotaion, Boolean bItalic, Boolean bBold, Boolean bUnderline, [MarshalAs(UnmanagedType.LPStr)] String strText, Boolean bDataCompression);
        /// <summary>
        /// Same argument order as PrintTrueFont, and the parameter name nRotaion is kept as it
        /// stands. Both strFontName and strText are sent as UTF-16 here, whereas PrintTrueFont
        /// sends both as ANSI.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintTrueFontW(Int32 nXPos, Int32 nYPos, [MarshalAs(UnmanagedType.LPWStr)] String strFontName,
                                                    Int32 nFontSize, Int32 nRotaion, Boolean bItalic, Boolean bBold, Boolean bUnderline, [MarshalAs(UnmanagedType.LPWStr)] String strText, Boolean bDataCompression);

        // Printing vector font
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintVectorFont(Int32 nXPos, Int32 nYPos, [MarshalAs(UnmanagedType.LPStr)] String FontSelection, Int32 FontWidth, Int32 FontHeight, [MarshalAs(UnmanagedType.LPStr)] String RightSideCharSpacing,
                                                    Boolean bBold, Boolean ReversePrinting, Boolean TextStyle, Int32 Rotation, [MarshalAs(UnmanagedType.LPStr)] String TextAlignment, Int32 TextDirection, [MarshalAs(UnmanagedType.LPStr)] String pData);
        /// <summary>
        /// Only pData is sent as UTF-16. FontSelection, RightSideCharSpacing and TextAlignment are
        /// still marshalled as ANSI strings, exactly as in PrintVectorFont. Unlike
        /// PrintDeviceFontW, this variant takes no code page argument.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintVectorFontW(Int32 nXPos, Int32 nYPos, [MarshalAs(UnmanagedType.LPStr)] String FontSelection, Int32 FontWidth, Int32 FontHeight, [MarshalAs(UnmanagedType.LPStr)] String RightSideCharSpacing,
                                                    Boolean bBold, Boolean ReversePrinting, Boolean TextStyle, Int32 Rotation, [MarshalAs(UnmanagedType.LPStr)] String TextAlignment, Int32 TextDirection, [MarshalAs(UnmanagedType.LPWStr)] String pData);

        // Printing QRCode
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintQRCode(Int32 nXPos, Int32 nYPos, Int32 nModel, Int32 nECCLevel, Int32 nSize, Int32 nRotation, [MarshalAs(UnmanagedType.LPStr)] String pData);

        // Printing PDF417
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintPDF417(Int32 nXPos, Int32 nYPos, Int32 nMaxRow, Int32 nMaxCol, Int32 nECLevel, Int32 nDataType, Boolean bHRI,
                                                Int32 nOriginPoint, Int32 nModuleWidth, Int32 nBarHeight, Int32 nRotation, [MarshalAs(UnmanagedType.LPStr)] String pData);

        // Printing DataMatrix
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintDataMatrix(Int32 nXPos, Int32 nYPos, Int32 nSize, Boolean bReverse, Int32 nRotation, [MarshalAs(UnmanagedType.LPStr)] String pData);

        // Printing bitmap file
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintBitmapFile(Int32 nHorizontalStartPos, Int32 nVerticalStartPos, [MarshalAs(UnmanagedType.LPStr)] String pBitmapFilename, Int32 nDither, Boolean bDataCompression);
        /// <summary>
        /// Same as PrintBitmapFile except that pBitmapFilename is sent as UTF-16. A file path
        /// containing characters outside the current ANSI code page therefore reaches the native
        /// call without the lossy conversion that the ANSI declaration would apply.
        /// </summary>
        [DllImport("PvPrnWin32API.dll")]
        public static extern Boolean PrintBitmapFileW(Int32 nHorizontalStartPos, Int32 nVerticalStartPos, [MarshalAs(UnmanagedType.LPWStr)] String pBitmapFilename, Int32 nDither, Boolean bDataCompression);

        // Check the status
        [DllImport("PvPrnWin32API.dll")]
        public static extern Int32 CheckStatus();
    } 
}
