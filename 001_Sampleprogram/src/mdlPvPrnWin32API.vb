Module mdlPvPrnWin32API

    ''' <summary>
    ''' Numbers 3 and above 5 are not used here, so a value outside 0, 1, 2, 4 and 5 matches none of
    ''' these interface codes.
    ''' </summary>
    Public Const ISerial As Integer = 0
    Public Const IParallel As Integer = 1
    Public Const IUsb As Integer = 2
    Public Const ILan As Integer = 4
    Public Const IBluetooth As Integer = 5

    Public Const ASCII As String = "U"
    Public Const KS5601 As String = "K"
    Public Const BIG5 As String = "B"
    Public Const GB2312 As String = "G"
    Public Const ShiftJIS As String = "J"

    Public Const LEFTALIGN As String = "L"
    Public Const RIGHTALIGN As String = "R"
    Public Const CENTERALIGN As String = "C"

    Public Const LEFTTORIGHT As Integer = 0
    Public Const RIGHTTOLEFT As Integer = 1

    Public Const ERR_CODE_NO_ERROR As Integer = &H0 'No error
    'Warning from API
    Public Const ERR_CODE_WAIT_FOR_LABEL_TAKEN As Integer = &H2 '(1 << 1) Printing paused, user wait user to press feed key
    Public Const ERR_CODE_BOARD_OVER_HEAT As Integer = &H4      '(1 << 2) Control board OverHeat
    Public Const ERR_CODE_AUTO_SENSING As Integer = &H8         '(1 << 3) Doing auto sensing
    Public Const ERR_CODE_TPH_OVER_HEAT As Integer = &H10       '(1 << 4) TPH overheat
    Public Const ERR_CODE_MOTOR_OVER_HEAT As Integer = &H20     '(1 << 5) Step motor overheat
    'Error from API Hardware
    Public Const ERR_CODE_COVER_OPEN As Integer = &H40          '(1 << 6) Label cover open
    Public Const ERR_CODE_PAPER_EMPTY As Integer = &H80         '(1 << 7) Paper empty
    'Error from API
    Public Const ERR_CODE_PAUSED_LABEL As Integer = &H100       '(1 << 8) Last printing was paused because of some reasons
    'Error from API firmware
    Public Const ERR_CODE_PRINTING_LABEL As Integer = &H200     '(1 << 9) The printer are printing the label
    Public Const ERR_CODE_BUILDING_LABEL As Integer = &H400     '(1 << 10)Circular buffer is full, please wait until some information have printed out
    ' No connection
    Public Const ERR_CODE_UNABLE_CONNECT As Integer = -1               'Unable to connect because of wrong parameter or else.
    Public Const ERR_CODE_UNKNOWN As Integer = -2                      'A problem that we can not find clearly.

    ''' <summary>
    ''' Called from a KeyPress handler. Handled = True stops the character from reaching the
    ''' control.
    ''' </summary>
    Public Sub pInputValidateDigit(ByRef e As System.Windows.Forms.KeyPressEventArgs)

        ' The point is tested first, so whole-number boxes never accept it. Backspace and digits
        ' pass, and every other key, including signs and letters, is dropped.
        If e.KeyChar = "." Then
            e.Handled = True
        ElseIf e.KeyChar = ControlChars.Back OrElse e.KeyChar = Convert.ToChar(46) Then
            e.Handled = False
        ElseIf Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Public Sub pInputValidateFloat(ByRef e As System.Windows.Forms.KeyPressEventArgs, ByVal sender As Object)

        Dim beforeLen As Integer = 4 'Left of the point can not be zero.
        Dim afterLen As Integer = 3 'Right of the point can not be zero.

        ' Backspace returns before the cast, so it is always accepted, even when sender is not a
        ' TextBox.
        If e.KeyChar = ControlChars.Back Then Exit Sub

        Dim tbPoint As System.Windows.Forms.TextBox
        ' Every other key needs a TextBox sender. Any other control type makes CType throw
        ' InvalidCastException.
        tbPoint = CType(sender, System.Windows.Forms.TextBox)

        Dim hasPoint As Boolean
        ' True only when a point stays after the key replaces the selection. A point inside the
        ' selection will be overwritten, so it does not count.
        hasPoint = tbPoint.Text.Contains(".") AndAlso Not tbPoint.SelectedText.Contains(".")

        Dim afterInputCharLen As Integer
        ' Length left once the selection is replaced, before the new key is added. Example: "12.5"
        ' with "2" selected gives 4 - 1 = 3.
        afterInputCharLen = tbPoint.Text.Length - tbPoint.SelectedText.Length

        Dim insertPos As Integer
        insertPos = tbPoint.SelectionStart

        If e.KeyChar <> "." AndAlso Not Char.IsDigit(e.KeyChar) Then 'Characters can not be inputted: others and ( - + ) . ( ^ ~ / |... )
            e.Handled = True
        ElseIf e.KeyChar = "." AndAlso afterLen < 1 Then 'Float point number no need "."
            e.Handled = True
        ElseIf hasPoint Then
            ' 4 + 3 + 1 = 8 characters is the full width, as in "1234.567". A second point is
            ' refused because one already stays.
            If afterInputCharLen >= beforeLen + afterLen + 1 OrElse e.KeyChar = "." Then
                e.Handled = True
            Else
                Dim index As Integer
                Dim beforeAfterArr() As String

                index = tbPoint.Text.IndexOf(".")
                beforeAfterArr = tbPoint.Text.Split(New Char() {"."c})

                ' The caret position against the point decides which part grows. Before the point
                ' the integer part is capped at beforeLen, and after it the fraction is capped at
                ' afterLen.
                If index >= insertPos AndAlso beforeAfterArr(0).Length >= beforeLen Then
                    e.Handled = True
                ElseIf index < insertPos AndAlso beforeAfterArr(1).Length >= afterLen Then
                    e.Handled = True
                End If
            End If
        ElseIf e.KeyChar <> "." AndAlso Not hasPoint AndAlso afterInputCharLen >= beforeLen Then
            e.Handled = True
        End If

    End Sub

    Public Enum SLCS_BARCODE

        ''' <summary>
        ''' Implicit values 0 to 9 in the order listed, as the comments show. Reordering changes the
        ''' number each name stands for.
        ''' </summary>
        CODE39                              '0x00
        CODE128                             '0x01
        I2OF5                               '0x02
        CODABAR                             '0x03
        CODE93                              '0x04
        UPC_A                               '0x05
        UPC_E                               '0x06
        EAN13                               '0x07
        EAN8                                '0x08
        UCC_EAN128                          '0x09

    End Enum

    Public Enum SLCS_BLOCK_OPTION

        LINE_OVER_WRITING = 0               'Block option 
        LINE_EXCLUSIVE_OR                   'Block option 
        LINE_DELETE                         'Block option 
        SLOPE                               'Block option 
        BOX                                 'Block option 

    End Enum

    Public Enum SLCS_CIRCLE_SIZE

        CIRCLE_SIZE_1 = 1
        CIRCLE_SIZE_2 = 2
        CIRCLE_SIZE_3 = 3
        CIRCLE_SIZE_4 = 4
        CIRCLE_SIZE_5 = 5
        CIRCLE_SIZE_6 = 6

    End Enum

    Public Enum SLCS_CODEPAGE

        'WARNING: If printer is EPL printer then only FCP_CP437 and FCP_CP1252 are available.
        'If support Japanese, Korean, Chinese, need to download and create font.

        FCP_CP437                           'Code page 437 USA/Canada/Portugal. Latin
        FCP_CP850                           'Code page 850 Multi language. Latin
        FCP_CP852                           'Code page 852 Slavic. Latin
        FCP_CP860                           'Code page 860 Portuguese. Latin
        FCP_CP863                           'Code page 863 Canadian-French. Latin
        FCP_CP865                           'Code page 865 Nordic. Latin
        FCP_CP1252                          'Code page 1252 North Europe or English. Latin
        FCP_CP857 = 8                       'Code page 857 Turkey
        FCP_CP737                           'Code page 737 Greek
        FCP_CP1250                          'Code page 1250 Eastern Latin
        FCP_CP1253                          'Code page 1253 Greek
        FCP_CP1254                          'Code page 1254 Turkish
        FCP_CP855                           'Code page 855 Cyrillic
        FCP_CP862                           'Code page 862 Hebrew
        FCP_CP866                           'Code page 866 Cyrillic (Russia)
        FCP_CP1251                          'Code page 1251 Cyrillic
        FCP_CP1255                          'Code page 1255 Hebrew
        FCP_CP928                           'Code page 928 Greek (New Version)
        FCP_CP775 = 20                      'Code page 775 Baltic
        FCP_CP1257 = 21                     'Code page 1257 Baltic
        FCP_CP858 = 22                      'Code page 858 Multi language. Latin

    End Enum

    Public Enum SLCS_DATAMATRIX_SIZE

        DATAMATRIX_SIZE_1 = 1
        DATAMATRIX_SIZE_2 = 2
        DATAMATRIX_SIZE_3 = 3
        DATAMATRIX_SIZE_4 = 4

    End Enum

    Public Enum SLCS_DEVICE_FONT
        ''' <summary>
        ''' The values have gaps and are not in size order: ENG_22X34 is 7, after ENG_48X76 at 6.
        ''' Keep them explicit.
        ''' </summary>
        ENG_9X15 = 0
        ENG_12X20 = 1
        ENG_16X25 = 2
        ENG_19X30 = 3
        ENG_24X38 = 4
        ENG_32X50 = 5
        ENG_48X76 = 6
        ENG_22X34 = 7
        ENG_28X44 = 8
        ENG_37X58 = 9
        KOR_16X16 = 97
        KOR_24X24 = 98
        KOR_20X20 = 99
        KOR_20X26 = 101
        KOR_38X38 = 102
        JPN_ShiftJIS = 106
        CHN_GB2312 = 109
        CHN_BIG5 = 110
    End Enum

    Public Enum SLCS_DITHER_OPTION

        ''' <summary>
        ''' DITHER_1 follows -1 and so is 0, and DITHER_2 is 1. DITHER_3 restarts at 6, so DITHER_4
        ''' is 7.
        ''' </summary>
        DITHER_NONE = -1 'Bitmap option, bitmap > 8 bit 
        DITHER_1        'Bitmap option
        DITHER_2        'Bitmap option
        DITHER_3 = 6    'Bitmap option
        DITHER_4        'Bitmap option

    End Enum

    Public Enum SLCS_HRI
        ''' <summary>
        ''' Odd values print below the bars and even values above them, with the number rising with
        ''' size: BELOW_SIZE2 is 3 and ABOVE_SIZE2 is 4.
        ''' </summary>
        HRI_NOT_PRINT = 0
        HRI_BELOW_SIZE1 = 1                 'For some printer support.
        HRI_ABOVE_SIZE1 = 2                 'For some printer support.
        HRI_BELOW_SIZE2 = 3                 'For some printer support.
        HRI_ABOVE_SIZE2 = 4                 'For some printer support.
        HRI_BELOW_SIZE3 = 5                 'For some printer support.
        HRI_ABOVE_SIZE3 = 6                 'For some printer support.
        HRI_BELOW_SIZE4 = 7                 'For some printer support.
        HRI_ABOVE_SIZE4 = 8                 'For some printer support.
    End Enum

    Public Enum SLCS_INTERNATIONAL_CHARSET

        'WARNING: SetCodepage() is also required to set appropriate codepage to use international character set.
        'if printer is EPL printer then only USA(CP437 or CP1252) is available related to codepage
        'This is only for ESC type printer 

        ICS_USA                             'Codepage FCP_CP437. USA
        ICS_FRANCE                          'Codepage FCP_CP437. France
        ICS_GERMANY                         'Codepage FCP_CP437. Germany
        ICS_UK                              'Codepage FCP_CP437. United Kingdom
        ICS_DENMARK_I                       'Codepage FCP_CP437. Denmark I
        ICS_SWEDEN                          'Codepage FCP_CP437. Sweden
        ICS_ITALY                           'Codepage FCP_CP437. Italy
        ICS_SPAIN_I                         'Codepage FCP_CP437. Spain I
        ICS_NORWAY                          'Codepage FCP_CP437. Norway
        ICS_DENMARK_II                      'Codepage FCP_CP865. Denmark II
        ICS_JAPAN                           'Codepage FCP_CP437. Japan
        ICS_SPAIN_II                        'Codepage FCP_CP437. Spain II
        ICS_LATIN_AMERICA                   'Codepage FCP_CP437. Latin America
        ICS_KOREA                           'Codepage FCP_CP437. Korea
        ICS_SLOVENIA_CROATIA                'Codepage FCP_CP437. Slovenia (Croatia)
        ICS_CHINA                           'Codepage FCP_CP437. China

    End Enum

    Public Enum SLCS_MEDIA_TYPE
        GAP                                 '0.Gap type
        CONTINUOUS                          '1.Continuous paper
        BLACKMARK                           '2.Black mark paper
    End Enum

    Public Enum SLCS_ORIENTATION
        TOP2BOTTOM                          '0.Printer prints from top to bottom
        BOTTOM2TOP                          '1.Printer prints from bottom to top
    End Enum

    Public Enum SLCS_PDF417_DATA_TYPE

        PDF417_TEXT_TYPE                    ' Mode ASCII
        PDF417_NUMERIC_TYPE
        PDF417_BINARY_TYPE                  ' Mode Binary

    End Enum

    Public Enum SLCS_PDF417_ECC_LEVEL

        PDF417_ECC_LEVEL0                   ' Error Correction level 0
        PDF417_ECC_LEVEL1                   ' Error Correction level 1
        PDF417_ECC_LEVEL2                   ' Error Correction level 2
        PDF417_ECC_LEVEL3                   ' Error Correction level 3
        PDF417_ECC_LEVEL4                   ' Error Correction level 4
        PDF417_ECC_LEVEL5                   ' Error Correction level 5
        PDF417_ECC_LEVEL6                   ' Error Correction level 6
        PDF417_ECC_LEVEL7                   ' Error Correction level 7
        PDF417_ECC_LEVEL8                   ' Error Correction level 8

    End Enum

    Public Enum SLCS_PRINT_SPEED
        ''' <summary>
        ''' -1 is kept apart from the numbered speeds, so PRINTER_SPEED_0 is a real speed of 0 and
        ''' not this setting.
        ''' </summary>
        PRINTER_SETTING_SPEED = -1
        PRINTER_SPEED_0 = 0
        PRINTER_SPEED_1 = 1
        PRINTER_SPEED_2 = 2
        PRINTER_SPEED_3 = 3
        PRINTER_SPEED_4 = 4
        PRINTER_SPEED_5 = 5
        PRINTER_SPEED_6 = 6
        PRINTER_SPEED_7 = 7
        PRINTER_SPEED_8 = 8
        PRINTER_SPEED_9 = 9
        PRINTER_SPEED_10 = 10
        PRINTER_SPEED_11 = 11
        PRINTER_SPEED_12 = 12
    End Enum

    Public Enum SLCS_QRCODE_ECC_LEVEL

        ''' <summary>
        ''' Numbering starts at 1, not 0, as in the other QR code enums.
        ''' </summary>
        QRECCLEVEL_L = 1                    ' 7 % correction level
        QRECCLEVEL_M = 2                    ' 15 % correction level
        QRECCLEVEL_Q = 3                    ' 25 % correction level
        QRECCLEVEL_H = 4                    ' 30 % correction level

    End Enum

    Public Enum SLCS_QRCODE_MODEL

        QRMODEL_1 = 1                       ' Model 1. This is the version after first development and has less error correction capacity.
        QRMODEL_2 = 2                       ' Model 2. The current version.

    End Enum

    Public Enum SLCS_QRCODE_SIZE

        QRSIZE_1 = 1                        ' Size 1
        QRSIZE_2 = 2                        ' Size 2
        QRSIZE_3 = 3                        ' Size 3
        QRSIZE_4 = 4                        ' Size 4
        QRSIZE_5 = 5                        ' Size 5
        QRSIZE_6 = 6                        ' Size 6
        QRSIZE_7 = 7                        ' Size 7
        QRSIZE_8 = 8                        ' Size 8
        QRSIZE_9 = 9                        ' Size 9

    End Enum

    Public Enum SLCS_ROTATION

        ''' <summary>
        ''' The value times 90 gives the degrees, so ROTATE_270 is 3.
        ''' </summary>
        ROTATE_0                            ' 0 degree
        ROTATE_90                           ' 90 degree clockwise rotation
        ROTATE_180                          ' 180 degree clockwise rotation
        ROTATE_270                          ' 270 degree clockwise rotation

    End Enum

End Module
