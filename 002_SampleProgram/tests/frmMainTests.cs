/*
 * Builds a real frmMain, sets its controls and clicks its buttons, then checks lblStatus and the
 * lines sent to the printer. Connect uses USB with a file as the port, so each library call shows
 * up as a line in that file. The environment variables PVPRN_STATUS and PVPRN_DPI change what the
 * library reports.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using Xunit;

namespace SampleProgram.Tests
{
    /// <summary>
    /// Drives frmMain through its controls, with the stand-in printer library writing to a temporary
    /// file whose name is not ASCII.
    /// </summary>
    public class frmMainTests : IDisposable
    {
        /// <summary>
        /// These are the lines for the default boxes at 203 dpi: density 10, then 100, 50 and 3 mm
        /// as 799, 400 and 24 dots.
        /// </summary>
        private const string Settings = "ClearBuffer|SetConfigOfPrinter -1,10,0,0,0,0|SetPaper 0,0,799,400,0,0,24|SetCharacterset 0,6|";

        private readonly frmMain form = new frmMain();
        /// <summary>
        /// A GUID keeps each test's file separate, and the "ü" checks that a non-ASCII path gets
        /// through.
        /// </summary>
        private readonly string printer = Path.Combine(Path.GetTempPath(), "Drucker-" + Guid.NewGuid() + "-ü.prn");

        public frmMainTests()
        {
            // Show raises Load, which selects both combo box items, and makes the buttons visible
            // so that PerformClick raises Click.
            form.Show();
        }

        public void Dispose()
        {
            // Disconnecting first releases the port file before it is deleted.
            Click("btnDisconnect");
            form.Dispose();
            File.Delete(printer);
        }

        private Control Box(string name)
        {
            // Searches child controls too; [0] throws when no control has that name.
            return form.Controls.Find(name, true)[0];
        }

        // Clicks the button and returns what lblStatus shows then.
        private string Click(string button)
        {
            ((Button)Box(button)).PerformClick();
            return Box("lblStatus").Text;
        }

        /// <summary>
        /// Index 2 is USB in the form's interface list.
        /// </summary>
        private string Connect(int index = 2, string port = null)
        {
            ((ComboBox)Box("cboInterface")).SelectedIndex = index;
            Box("txtPort").Text = port ?? printer;
            return Click("btnConnect");
        }

        // Lines written with "|" between them, each ending in CR LF.
        private static string Lines(string text)
        {
            // "a|b" becomes "a\r\nb\r\n".
            return text.Replace("|", "\r\n") + "\r\n";
        }

        [Fact]
        public void ConnectThenDisconnect()
        {
            Assert.Equal("Connected, 203 dpi", Connect());
            Assert.Equal("Disconnected", Click("btnDisconnect"));
            // Disconnecting twice reports "Not connected" the second time.
            Assert.Equal("Not connected", Click("btnDisconnect"));
        }

        [Fact]
        public void FailedConnectLeavesNothingToPrintTo()
        {
            // A path under a file cannot be opened, so the connect fails.
            Box("txtPort").Text = Path.Combine(printer, "missing");
            Assert.Equal("Unable to connect", Click("btnConnect"));
            Assert.Equal("Print failed", Click("btnPrintGraphics"));
            Assert.Equal("Unable to connect", Click("btnStatus"));
        }

        [Fact]
        public void StatusNamesEachSetBit()
        {
            Connect();
            try
            {
                Assert.Equal("No error", Click("btnStatus"));
                // The value 192 sets two flag bits, so both member names appear, joined by ", ".
                Environment.SetEnvironmentVariable("PVPRN_STATUS", "192");
                Assert.Equal("ERR_CODE_COVER_OPEN, ERR_CODE_PAPER_EMPTY", Click("btnStatus"));
                Environment.SetEnvironmentVariable("PVPRN_STATUS", "-2");
                Assert.Equal("Unknown error", Click("btnStatus"));
            }
            finally
            {
                // Resetting the variable keeps the status from leaking into other tests.
                Environment.SetEnvironmentVariable("PVPRN_STATUS", null);
            }
        }

        [Theory]
        [InlineData("btnPrintText", false, "PrintDeviceFont 20,20,3,1,1,0,0,Größe|PrintVectorFont 20,80,U,30,30,0,0,0,0,0,L,0,Größe|PrintTrueFont 20,140,Arial,14,0,0,0,0,Größe,1")]
        [InlineData("btnPrintText", true, "PrintDeviceFontW 6,20,20,3,1,1,0,0,Größe|PrintVectorFontW 20,80,U,30,30,0,0,0,0,0,L,0,Größe|PrintTrueFontW 20,140,Arial,14,0,0,0,0,Größe,1")]
        [InlineData("btnPrintBarcode", false, "Print1DBarcode 20,20,1,2,6,60,0,1,12345678")]
        [InlineData("btnPrintBarcode", true, "Print1DBarcode 20,20,1,2,6,60,0,1,12345678")]
        [InlineData("btnPrint2D", false, "PrintQRCode 20,20,2,2,5,0,12345678|PrintPDF417 20,200,10,5,2,0,0,0,3,10,0,12345678|PrintDataMatrix 300,20,2,0,0,12345678")]
        [InlineData("btnPrintGraphics", false, "PrintBlock 20,20,300,150,4,4|PrintBlock 20,180,300,184,0,0|PrintBlock 20,200,300,300,3,4|PrintCircle 400,60,3,2")]
        [InlineData("btnPrintImage", false, "PrintBitmapFile 20,20,0,1,4|BM")]
        [InlineData("btnPrintImage", true, "PrintBitmapFileW 20,20,0,1,4|BM")]
        public void PrintButtonSendsSettingsItemsAndPrints(string button, bool unicode, string items)
        {
            // The bitmap's own content appears as the "BM" line after the PrintBitmapFile line.
            string bitmap = Path.GetTempFileName();
            File.WriteAllText(bitmap, "BM\r\n");
            ((CheckBox)Box("chkUnicode")).Checked = unicode;
            Box("txtText").Text = "Größe";
            Box("txtBitmap").Text = bitmap;
            Assert.Equal("Connected, 203 dpi", Connect());
            Assert.Equal("Printed", Click(button));
            // Both barcode cases expect the same line, though one passes bytes and the other a
            // string.
            Assert.Equal(Lines(Settings + items + "|Prints 1,1"), File.ReadAllText(printer));
            File.Delete(bitmap);
        }

        [Fact]
        public void LabelSettingsFollowTheDpiAndMedia()
        {
            // The dpi is read only at connect, so the variable can be cleared right after.
            Environment.SetEnvironmentVariable("PVPRN_DPI", "300");
            try
            {
                Assert.Equal("Connected, 300 dpi", Connect());
            }
            finally
            {
                Environment.SetEnvironmentVariable("PVPRN_DPI", null);
            }
            ((ComboBox)Box("cboMedia")).SelectedIndex = 2;
            Box("txtCopies").Text = "3";
            Click("btnPrintGraphics");
            string[] sent = File.ReadAllLines(printer);
            // At 300 dpi, 100, 50 and 3 mm become 1181.1, 590.55 and 35.4, rounding to 1181, 591
            // and 35.
            Assert.Equal("SetPaper 0,0,1181,591,2,0,35", sent[2]);
            Assert.Equal("Prints 1,3", sent[sent.Length - 1]);
        }

        [Fact]
        public void PrintDirectSendsTheTextAloneOverLan()
        {
            // Port 0 lets the system pick a free port, which then goes in txtBaudRate as LAN's TCP
            // port.
            TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            Box("txtBaudRate").Text = ((IPEndPoint)listener.LocalEndpoint).Port.ToString();
            Box("txtDirect").Text = "SIZE 50 mm,30 mm\r\nPRINT 1";
            Assert.Equal("Connected, 203 dpi", Connect(3, "127.0.0.1"));
            using (TcpClient client = listener.AcceptTcpClient())
            {
                Assert.Equal("Printed", Click("btnPrintDirect"));
                // Disconnecting closes the stream, so ReadToEnd returns.
                Click("btnDisconnect");
                Assert.Equal(Lines("SIZE 50 mm,30 mm|PRINT 1"), new StreamReader(client.GetStream()).ReadToEnd());
            }
            listener.Stop();
        }

        [Fact]
        public void EmptyOrWrongBoxStopsTheJob()
        {
            Connect();
            Box("txtWidth").Text = "";
            Assert.Equal("Width is empty", Click("btnPrintGraphics"));
            Box("txtWidth").Text = "100";
            Box("txtCopies").Text = "1.5";
            Assert.Equal("Copies is not a number", Click("btnPrintGraphics"));
            // A single space fails Filled just as empty text does.
            Box("txtText").Text = " ";
            Assert.Equal("Text is empty", Click("btnPrintText"));
            Box("txtPort").Text = "";
            // The port check fails before ConnectPrinter runs, so the existing connection stays
            // open.
            Assert.Equal("Port is empty", Click("btnConnect"));
            // No job got past validation, so nothing was written to the file.
            Assert.Equal("", File.ReadAllText(printer));
        }
    }
}
