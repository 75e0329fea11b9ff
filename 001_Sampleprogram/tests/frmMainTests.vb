Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Drives frmMain through its controls, with the stand-in printer library writing to a temporary
''' file whose name is not ASCII.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    ''' <summary>
    ''' These are the lines pPrintLabel's four setting calls write with the form's default boxes.
    ''' For example, a 100 mm width at 203 dpi gives 799.
    ''' </summary>
    Private Const Settings As String = "ClearBuffer|SetConfigOfPrinter -1,10,0,0,0,0|SetPaper 0,0,799,400,0,0,24|SetCharacterset 0,6|"

    Private ReadOnly form As New frmMain()
    ''' <summary>
    ''' Each test instance gets its own file, and the non-ASCII name goes through both the plain and
    ''' the W connect calls.
    ''' </summary>
    Private ReadOnly printer As String = Path.Combine(Path.GetTempPath(), "Drucker-" & Guid.NewGuid().ToString() & "-ü.prn")

    Public Sub New()
        ' Shown so the controls are visible and enabled, which PerformClick needs before it raises
        ' Click.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disconnects before deleting the file the connection writes to. File.Delete does nothing
        ' if the file was never created.
        Click("btnDisconnect")
        form.Dispose()
        File.Delete(printer)
    End Sub

    Private Function Box(ByVal name As String) As Control
        ' Searches nested containers too. Index 0 throws if no control has that name.
        Return form.Controls.Find(name, True)(0)
    End Function

    ' Clicks the button and returns what lblStatus shows then.
    Private Function Click(ByVal button As String) As String
        ' The Click handler runs synchronously, so lblStatus already holds its result when this
        ' returns.
        CType(Box(button), Button).PerformClick()
        Return Box("lblStatus").Text
    End Function

    ''' <summary>
    ''' Index 2 maps to IUsb through nInterfaces. By default the port is the temporary file.
    ''' </summary>
    Private Function Connect(Optional ByVal nIndex As Integer = 2, Optional ByVal port As String = Nothing) As String
        CType(Box("cboInterface"), ComboBox).SelectedIndex = nIndex
        Box("txtPort").Text = If(port, printer)
        Return Click("btnConnect")
    End Function

    ' Lines written with "|" between them, each ending in CR LF.
    Private Shared Function Lines(ByVal text As String) As String
        ' Example: "a|b" becomes "a" CR LF "b" CR LF.
        Return text.Replace("|", vbCrLf) & vbCrLf
    End Function

    ' Whether a key typed into the box at the caret, over the selection, reaches it.
    Private Function Typed(ByVal name As String, ByVal text As String, ByVal nStart As Integer, ByVal key As Char,
                           Optional ByVal nSelected As Integer = 0) As Boolean
        Dim tb As TextBox = Box(name)
        tb.Text = text
        ' The caret and selection are set first because the decimal check depends on where the key
        ' lands.
        tb.Select(nStart, nSelected)
        Dim e As New KeyPressEventArgs(key)
        ' OnKeyPress is protected, so it is called by reflection to raise KeyPress as typing
        ' would. Handled = True means the key was rejected.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {e})
        Return Not e.Handled
    End Function

    <Fact>
    Public Sub ConnectThenDisconnect()
        Assert.Equal("Connected, 203 dpi", Connect())
        Assert.Equal("Disconnected", Click("btnDisconnect"))
        ' A second disconnect with nothing open shows "Not connected".
        Assert.Equal("Not connected", Click("btnDisconnect"))
    End Sub

    <Fact>
    Public Sub FailedConnectLeavesNothingToPrintTo()
        ' The path runs through a file as if it were a folder, so it cannot be opened.
        Box("txtPort").Text = Path.Combine(printer, "missing")
        Assert.Equal("Unable to connect", Click("btnConnect"))
        Assert.Equal("Print failed", Click("btnPrintGraphics"))
        Assert.Equal("Unable to connect", Click("btnStatus"))
    End Sub

    <Fact>
    Public Sub StatusNamesEachSetBit()
        Connect()
        Try
            Assert.Equal("No error", Click("btnStatus"))
            ' PVPRN_STATUS sets the value CheckStatus_x64 returns. 192 sets two bits, and -2 is
            ' not a bit mask.
            Environment.SetEnvironmentVariable("PVPRN_STATUS", "192")
            Assert.Equal("ERR_CODE_COVER_OPEN, ERR_CODE_PAPER_EMPTY", Click("btnStatus"))
            Environment.SetEnvironmentVariable("PVPRN_STATUS", "-2")
            Assert.Equal("Unknown error", Click("btnStatus"))
        Finally
            ' Cleared in Finally so later tests see the normal status.
            Environment.SetEnvironmentVariable("PVPRN_STATUS", Nothing)
        End Try
    End Sub

    <Theory>
    <InlineData("btnPrintText", False, "PrintDeviceFont 20,20,3,1,1,0,0,Größe|PrintVectorFont 20,80,U,30,30,0,0,0,0,0,L,0,Größe|PrintTrueFont 20,140,Arial,14,0,0,0,0,Größe,1")>
    <InlineData("btnPrintText", True, "PrintDeviceFontW 6,20,20,3,1,1,0,0,Größe|PrintVectorFontW 20,80,U,30,30,0,0,0,0,0,L,0,Größe|PrintTrueFontW 20,140,Arial,14,0,0,0,0,Größe,1")>
    <InlineData("btnPrintBarcode", False, "Print1DBarcode 20,20,1,2,6,60,0,1,12345678")>
    <InlineData("btnPrintBarcode", True, "Print1DBarcode 20,20,1,2,6,60,0,1,12345678")>
    <InlineData("btnPrint2D", False, "PrintQRCode 20,20,2,2,5,0,12345678|PrintPDF417 20,200,10,5,2,0,0,0,3,10,0,12345678|PrintDataMatrix 300,20,2,0,0,12345678")>
    <InlineData("btnPrintGraphics", False, "PrintBlock 20,20,300,150,4,4|PrintBlock 20,180,300,184,0,0|PrintBlock 20,200,300,300,3,4|PrintCircle 400,60,3,2")>
    <InlineData("btnPrintImage", False, "PrintBitmapFile 20,20,0,1,4|BM")>
    <InlineData("btnPrintImage", True, "PrintBitmapFileW 20,20,0,1,4|BM")>
    Public Sub PrintButtonSendsSettingsItemsAndPrints(ByVal button As String, ByVal bUnicode As Boolean, ByVal items As String)
        ' A two-byte "BM" file is enough for the expected output, which records "BM" after the
        ' bitmap call.
        Dim bitmap As String = Path.GetTempFileName()
        File.WriteAllText(bitmap, "BM" & vbCrLf)
        ' Set before Connect, so the W or plain variant is used for the connect call as well as
        ' for the print.
        CType(Box("chkUnicode"), CheckBox).Checked = bUnicode
        Box("txtText").Text = "Größe"
        Box("txtBitmap").Text = bitmap
        Connect()
        Assert.Equal("Printed", Click(button))
        Assert.Equal(Lines(Settings & items & "|Prints 1,1"), File.ReadAllText(printer))
        File.Delete(bitmap)
    End Sub

    <Fact>
    Public Sub LabelSettingsFollowTheDpiAndMedia()
        ' nDpi is read only at connect, so the variable matters only around Connect. Later prints
        ' keep 300 dpi.
        Environment.SetEnvironmentVariable("PVPRN_DPI", "300")
        Try
            Assert.Equal("Connected, 300 dpi", Connect())
        Finally
            Environment.SetEnvironmentVariable("PVPRN_DPI", Nothing)
        End Try
        CType(Box("cboMedia"), ComboBox).SelectedIndex = 2
        Box("txtCopies").Text = "3"
        Click("btnPrintGraphics")
        Dim sent() As String = File.ReadAllLines(printer)
        ' At 300 dpi: 100 × 300 / 25.4 = 1181.1 gives 1181, 50 mm gives 590.55, rounded to 591,
        ' and 3 mm gives 35.4, rounded to 35. Media index 2 is sent as 2.
        Assert.Equal("SetPaper 0,0,1181,591,2,0,35", sent(2))
        Assert.Equal("Prints 1,3", sent(sent.Length - 1))
    End Sub

    <Fact>
    Public Sub PrintDirectSendsTheTextAloneOverLan()
        ' Port 0 lets the system choose a free port. For LAN the baud rate box carries that TCP
        ' port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Box("txtBaudRate").Text = CType(listener.LocalEndpoint, IPEndPoint).Port.ToString()
        Box("txtDirect").Text = "SIZE 50 mm,30 mm" & vbCrLf & "PRINT 1"
        ' Index 3 maps to ILan, whose code is 4.
        Assert.Equal("Connected, 203 dpi", Connect(3, "127.0.0.1"))
        Using client As TcpClient = listener.AcceptTcpClient()
            Assert.Equal("Printed", Click("btnPrintDirect"))
            ' Disconnecting closes the connection, so ReadToEnd can finish.
            Click("btnDisconnect")
            Assert.Equal(Lines("SIZE 50 mm,30 mm|PRINT 1"), New StreamReader(client.GetStream()).ReadToEnd())
        End Using
        listener.Stop()
    End Sub

    <Fact>
    Public Sub EmptyBoxStopsTheJob()
        Connect()
        ' With the port set, the job stops at the first empty box, and nothing reaches the file.
        Box("txtWidth").Text = ""
        Assert.Equal("Width is empty", Click("btnPrintGraphics"))
        ' A single space counts as empty.
        Box("txtText").Text = " "
        Assert.Equal("Text is empty", Click("btnPrintText"))
        Box("txtPort").Text = ""
        Assert.Equal("Port is empty", Click("btnConnect"))
        ' The connect made at the start created the file. The empty port stopped the second
        ' connect, and no print was sent.
        Assert.Equal("", File.ReadAllText(printer))
    End Sub

    <Fact>
    Public Sub WholeNumberBoxesTakeDigitsAndBackspaceOnly()
        Assert.True(Typed("txtDensity", "1", 1, "5"c))
        ' Backspace passes along with digits. A point, a minus sign and letters are refused.
        Assert.True(Typed("txtDensity", "15", 2, ControlChars.Back))
        Assert.False(Typed("txtDensity", "1", 1, "."c))
        Assert.False(Typed("txtCopies", "1", 1, "-"c))
        Assert.False(Typed("txtBaudRate", "96", 2, "a"c))
    End Sub

    <Fact>
    Public Sub MillimetreBoxesTakeFourDigitsBeforeThePointAndThreeAfter()
        Assert.True(Typed("txtWidth", "123", 3, "4"c))
        Assert.False(Typed("txtWidth", "1234", 4, "5"c))
        Assert.True(Typed("txtWidth", "1234", 4, "."c))
        Assert.False(Typed("txtLength", "12.3", 4, "."c))
        Assert.True(Typed("txtLength", "12.34", 5, "5"c))
        Assert.False(Typed("txtLength", "12.345", 6, "6"c))
        ' Whether a digit is accepted depends on the caret. At 0 or 4 in "1234.5" it would make a
        ' fifth digit before the point.
        Assert.False(Typed("txtGap", "1234.5", 0, "9"c))
        Assert.False(Typed("txtGap", "1234.5", 4, "9"c))
        ' With one character selected the new digit replaces it, so "12.5" stays within the
        ' limits.
        Assert.True(Typed("txtGap", "12.5", 2, "3"c, 1))
        Assert.False(Typed("txtGap", "12", 2, "+"c))
        Assert.True(Typed("txtGap", "12", 2, ControlChars.Back))
    End Sub

End Class
