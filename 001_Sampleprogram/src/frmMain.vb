''' <summary>
''' Runs a Windows Forms front end for a label printer library: Connect opens the chosen interface
''' and stores the printer's dpi in nDpi, which pDots later uses to turn the millimetre boxes into
''' dots. Each print button checks its own boxes with pFilled and passes a lambda of drawing calls
''' to pPrintLabel. pPrintLabel clears the buffer, sends the configuration, paper and character set,
''' runs the lambda, then calls Prints, all chained with AndAlso so the first failed call stops the
''' rest. The Unicode check box picks the W variant of every call that has one, including the
''' connect call. Print Direct skips pPrintLabel and sends the box text as it stands.
''' </summary>
Public Class frmMain

    ' Interface codes in the order of cboInterface's items. LAN is 4, not its index 3.
    Private ReadOnly nInterfaces() As Integer = {ISerial, IParallel, IUsb, ILan, IBluetooth}

    ' The printer's resolution, read at connect, for the label settings in dots.
    Private nDpi As Integer

    ''' <summary>
    ''' Fills cboMedia with every SLCS_MEDIA_TYPE value in enum order, so a SelectedIndex is also
    ''' that value's position in the enum. Index 0 of cboInterface maps to ISerial through
    ''' nInterfaces.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cboInterface.SelectedIndex = 0
        For Each media As SLCS_MEDIA_TYPE In [Enum].GetValues(GetType(SLCS_MEDIA_TYPE))
            cboMedia.Items.Add(media)
        Next
        cboMedia.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shared KeyPress handler for the whole-number boxes, whose text later goes through CInt.
    ''' </summary>
    Private Sub txtDigit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
        Handles txtBaudRate.KeyPress, txtDensity.KeyPress, txtCopies.KeyPress
        pInputValidateDigit(e)
    End Sub

    ''' <summary>
    ''' The sender is passed on so the check can look at the box it is typing into.
    ''' </summary>
    Private Sub txtFloat_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
        Handles txtWidth.KeyPress, txtLength.KeyPress, txtGap.KeyPress
        pInputValidateFloat(e, sender)
    End Sub

    ''' <summary>
    ''' False, with the first empty box named in lblStatus, when a box that the job needs is empty.
    ''' </summary>
    Private Function pFilled(ByVal ParamArray boxes() As TextBox) As Boolean
        ' Boxes are checked in argument order, and only the first empty one is reported. Text that
        ' is only spaces counts as empty.
        For Each box As TextBox In boxes
            If box.Text.Trim() = "" Then
                ' Drops the first three characters of the control name, so txtWidth gives "Width
                ' is empty".
                lblStatus.Text = box.Name.Substring(3) & " is empty"
                Return False
            End If
        Next
        Return True
    End Function

    ' Millimetres in the box as dots at the printer's resolution.
    Private Function pDots(ByVal box As TextBox) As Integer
        ' Val reads the leading number in the text. Example: 100 mm at 203 dpi gives 100 × 203 /
        ' 25.4 = 799.2, rounded to 799. Until a connect succeeds nDpi is 0, so every size is 0.
        Return CInt(Math.Round(Val(box.Text) * nDpi / 25.4))
    End Function

    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConnect.Click
        ' Both boxes are needed because the port and the baud rate are passed on every interface.
        If Not pFilled(txtPort, txtBaudRate) Then Exit Sub

        Dim nInterface As Integer = nInterfaces(cboInterface.SelectedIndex)
        Dim nResult As Integer
        If chkUnicode.Checked Then
            nResult = ConnectPrinterW_x64(nInterface, txtPort.Text, CInt(txtBaudRate.Text), 8, 0, 1, 0)
        Else
            nResult = ConnectPrinter_x64(nInterface, txtPort.Text, CInt(txtBaudRate.Text), 8, 0, 1, 0)
        End If

        ' nDpi is only read here. A failed connect leaves the value from the last successful one.
        If nResult = ERR_CODE_NO_ERROR Then
            nDpi = GetPrinterDPI_x64()
            lblStatus.Text = "Connected, " & nDpi & " dpi"
        Else
            lblStatus.Text = "Unable to connect"
        End If
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDisconnect.Click
        ' DisconnectPrinter_x64 returns a Boolean, and False is shown as "Not connected".
        lblStatus.Text = If(DisconnectPrinter_x64(), "Disconnected", "Not connected")
    End Sub

    Private Sub btnStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStatus.Click
        Dim nStatus As Integer = CheckStatus_x64()
        ' The three named codes are matched exactly. Any other value is treated as a bit mask of
        ' ERR_CODE_* flags.
        Select Case nStatus
            Case ERR_CODE_NO_ERROR
                lblStatus.Text = "No error"
            Case ERR_CODE_UNABLE_CONNECT
                lblStatus.Text = "Unable to connect"
            Case ERR_CODE_UNKNOWN
                lblStatus.Text = "Unknown error"
            Case Else
                ' The name of each ERR_CODE_* bit that is set.
                Dim names As New List(Of String)
                ' GetFields with no flags returns the public fields, which includes the module's
                ' constants. GetValue(Nothing) reads them as shared values.
                For Each field As Reflection.FieldInfo In GetType(mdlPvPrnWin32API).GetFields()
                    If field.Name.StartsWith("ERR_CODE_") Then
                        Dim nBit As Integer = CInt(field.GetValue(Nothing))
                        ' Codes that are zero or negative are skipped, so the no-error value and
                        ' negative codes never appear in the list. Example: 192 = 128 + 64 lists
                        ' the two fields whose values are those bits. If no field matches, the
                        ' label is left empty.
                        If nBit > 0 AndAlso (nStatus And nBit) <> 0 Then names.Add(field.Name)
                    End If
                Next
                lblStatus.Text = String.Join(", ", names)
        End Select
    End Sub

    ''' <summary>
    ''' Sends the label settings, the job's items and Prints, and shows whether every call succeeded.
    ''' </summary>
    Private Sub pPrintLabel(ByVal job As Func(Of Boolean))
        ' These five boxes feed the settings below, so they are checked before anything is sent.
        If Not pFilled(txtWidth, txtLength, txtGap, txtDensity, txtCopies) Then Exit Sub

        ' AndAlso short-circuits. If the clear or any setting fails, the job never runs. If the
        ' job fails, Prints is not called. The density text is sent as the value for
        ' PRINTER_SETTING_SPEED. cboMedia.SelectedItem is the enum value added in Load. Prints
        ' receives 1 and the copy count.
        Dim bOk As Boolean = ClearBuffer_x64() _
            AndAlso SetConfigOfPrinter_x64(SLCS_PRINT_SPEED.PRINTER_SETTING_SPEED, CInt(txtDensity.Text),
                                           SLCS_ORIENTATION.TOP2BOTTOM, False, 0, False) _
            AndAlso SetPaper_x64(0, 0, pDots(txtWidth), pDots(txtLength), cboMedia.SelectedItem, 0, pDots(txtGap)) _
            AndAlso SetCharacterset_x64(SLCS_INTERNATIONAL_CHARSET.ICS_USA, SLCS_CODEPAGE.FCP_CP1252) _
            AndAlso job() _
            AndAlso Prints_x64(1, CInt(txtCopies.Text))
        lblStatus.Text = If(bOk, "Printed", "Print failed")
    End Sub

    Private Sub btnPrintText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintText.Click
        If Not pFilled(txtText) Then Exit Sub
        ' The same text is drawn three times, at y 20, 80 and 140 dots, in a device font, a vector
        ' font and a TrueType font.
        pPrintLabel(Function()
                        ' The W branch returns early, so only one set of calls runs. Only the
                        ' device-font W call takes the code page.
                        If chkUnicode.Checked Then
                            Return PrintDeviceFontW_x64(SLCS_CODEPAGE.FCP_CP1252, 20, 20, SLCS_DEVICE_FONT.ENG_19X30, 1, 1,
                                                        SLCS_ROTATION.ROTATE_0, False, txtText.Text) _
                                AndAlso PrintVectorFontW_x64(20, 80, ASCII, 30, 30, "0", False, False, False,
                                                             SLCS_ROTATION.ROTATE_0, LEFTALIGN, LEFTTORIGHT, txtText.Text) _
                                AndAlso PrintTrueFontW_x64(20, 140, "Arial", 14, SLCS_ROTATION.ROTATE_0, False, False, False,
                                                           txtText.Text, True)
                        End If
                        Return PrintDeviceFont_x64(20, 20, SLCS_DEVICE_FONT.ENG_19X30, 1, 1, SLCS_ROTATION.ROTATE_0, False,
                                                   txtText.Text) _
                            AndAlso PrintVectorFont_x64(20, 80, ASCII, 30, 30, "0", False, False, False,
                                                        SLCS_ROTATION.ROTATE_0, LEFTALIGN, LEFTTORIGHT, txtText.Text) _
                            AndAlso PrintTrueFont_x64(20, 140, "Arial", 14, SLCS_ROTATION.ROTATE_0, False, False, False,
                                                      txtText.Text, True)
                    End Function)
    End Sub

    Private Sub btnPrintBarcode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintBarcode.Click
        If Not pFilled(txtBarcode) Then Exit Sub
        pPrintLabel(Function()
                        If chkUnicode.Checked Then
                            ' In the Unicode path the text goes out as UTF-8 bytes with a trailing
                            ' null character, passed to the byte-array form of the same call.
                            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(txtBarcode.Text & vbNullChar)
                            Return Print1DBarcode_x64(20, 20, SLCS_BARCODE.CODE128, 2, 6, 60, SLCS_ROTATION.ROTATE_0,
                                                      SLCS_HRI.HRI_BELOW_SIZE1, data)
                        End If
                        Return Print1DBarcode_x64(20, 20, SLCS_BARCODE.CODE128, 2, 6, 60, SLCS_ROTATION.ROTATE_0,
                                                  SLCS_HRI.HRI_BELOW_SIZE1, txtBarcode.Text)
                    End Function)
    End Sub

    Private Sub btnPrint2D_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint2D.Click
        If Not pFilled(txtBarcode) Then Exit Sub
        ' The QR code, PDF417 and DataMatrix all encode the same text. There is no W variant here,
        ' so the Unicode box has no effect.
        pPrintLabel(Function() PrintQRCode_x64(20, 20, SLCS_QRCODE_MODEL.QRMODEL_2, SLCS_QRCODE_ECC_LEVEL.QRECCLEVEL_M,
                                               SLCS_QRCODE_SIZE.QRSIZE_5, SLCS_ROTATION.ROTATE_0, txtBarcode.Text) _
            AndAlso PrintPDF417_x64(20, 200, 10, 5, SLCS_PDF417_ECC_LEVEL.PDF417_ECC_LEVEL2,
                                    SLCS_PDF417_DATA_TYPE.PDF417_TEXT_TYPE, False, 0, 3, 10, SLCS_ROTATION.ROTATE_0,
                                    txtBarcode.Text) _
            AndAlso PrintDataMatrix_x64(300, 20, SLCS_DATAMATRIX_SIZE.DATAMATRIX_SIZE_2, False, SLCS_ROTATION.ROTATE_0,
                                        txtBarcode.Text))
    End Sub

    Private Sub btnPrintGraphics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintGraphics.Click
        ' No box is needed beyond the label settings, because every coordinate is a fixed dot
        ' value.
        pPrintLabel(Function() PrintBlock_x64(20, 20, 300, 150, SLCS_BLOCK_OPTION.BOX, 4) _
            AndAlso PrintBlock_x64(20, 180, 300, 184, SLCS_BLOCK_OPTION.LINE_OVER_WRITING, 0) _
            AndAlso PrintBlock_x64(20, 200, 300, 300, SLCS_BLOCK_OPTION.SLOPE, 4) _
            AndAlso PrintCircle_x64(400, 60, SLCS_CIRCLE_SIZE.CIRCLE_SIZE_3, 2))
    End Sub

    Private Sub btnPrintImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintImage.Click
        If Not pFilled(txtBitmap) Then Exit Sub
        pPrintLabel(Function()
                        If chkUnicode.Checked Then
                            ' The last argument is 1 in the W call and True in the plain one.
                            Return PrintBitmapFileW_x64(20, 20, txtBitmap.Text, SLCS_DITHER_OPTION.DITHER_1, 1)
                        End If
                        Return PrintBitmapFile_x64(20, 20, txtBitmap.Text, SLCS_DITHER_OPTION.DITHER_1, True)
                    End Function)
    End Sub

    ' The text is the user's own printer commands: no label settings and no Prints.
    Private Sub btnPrintDirect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintDirect.Click
        If Not pFilled(txtDirect) Then Exit Sub
        lblStatus.Text = If(PrintDirect_x64(txtDirect.Text, True), "Printed", "Print failed")
    End Sub

End Class
