/*
 * Connects to a label printer through PvPrnWin32API_x64 or PvPrnWin32API_x86, chosen by process
 * bitness, and turns the form's boxes into print jobs. Connect reads the printer's dpi into the
 * one piece of shared state, which Dots uses to turn millimetres into dots. Each print button
 * checks its own boxes with Filled, then hands PrintLabel a lambda of item calls. PrintLabel
 * parses the label settings, sends them, runs the lambda and finishes with Prints. Every chain
 * uses &&, so the first call that returns false stops the rest. Before any successful connect dpi
 * is 0, so every Dots result is 0.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Windows.Forms;

namespace SampleProgram
{
    public partial class frmMain : Form
    {
        // Interface codes in the order of cboInterface's items: serial 0, parallel 1, USB 2, LAN 4
        // (not its index 3) and Bluetooth 5.
        private static readonly int[] interfaces = { 0, 1, 2, 4, 5 };

        // Calls go to PvPrnWin32API_x64 in a 64-bit process and to PvPrnWin32API_x86 otherwise.
        private static readonly bool x64 = Environment.Is64BitProcess;

        /// <summary>
        /// Every text, code, shape and image item passes this same rotation.
        /// </summary>
        private const int rotate = (int)SLCS_ROTATION.ROTATE_0;

        // The printer's resolution, read at connect, for the label settings in dots.
        private int dpi;

        public frmMain()
        {
            // Also hooks frmMain_Load, which must run before the first click because it selects
            // the combo box items.
            InitializeComponent();
        }

        private void frmMain_Load(object sender, EventArgs e)
        {
            // Selecting Serial keeps SelectedIndex off -1, which would throw in btnConnect's
            // interfaces lookup.
            cboInterface.SelectedIndex = 0;
            // Enum.GetValues returns the media values in ascending order as boxed enums, so
            // PrintLabel unboxes SelectedItem rather than parsing text.
            foreach (SLCS_MEDIA_TYPE media in Enum.GetValues(typeof(SLCS_MEDIA_TYPE)))
                cboMedia.Items.Add(media);
            // Without a selection SelectedItem is null and the unboxing in PrintLabel would throw.
            cboMedia.SelectedIndex = 0;
        }

        // False, with the first empty box named in lblStatus, when a box that the job needs is empty.
        private bool Filled(params TextBox[] boxes)
        {
            foreach (TextBox box in boxes)
            {
                // Whitespace-only text counts as empty.
                if (box.Text.Trim().Length == 0)
                {
                    // Substring(3) drops the three-letter prefix, so txtWidth reports "Width is
                    // empty".
                    lblStatus.Text = box.Name.Substring(3) + " is empty";
                    return false;
                }
            }
            return true;
        }

        // False, with the box named in lblStatus, when it is empty or not a number in the given style.
        private bool Number(TextBox box, NumberStyles style, out double value)
        {
            // The out value must be set before the early return; callers stop on false, so the 0
            // is never used.
            value = 0;
            if (!Filled(box))
                return false;
            // InvariantCulture makes '.' the decimal point in any locale. NumberStyles.None
            // accepts digits only, with no sign, spaces or point, so "1.5" fails;
            // AllowDecimalPoint accepts "2.5" but not "-1". Leading or trailing spaces pass Filled
            // but fail here.
            if (double.TryParse(box.Text, style, CultureInfo.InvariantCulture, out value))
                return true;
            lblStatus.Text = box.Name.Substring(3) + " is not a number";
            return false;
        }

        // Millimetres as dots at the printer's resolution.
        private int Dots(double mm)
        {
            // At 203 dpi, 100 mm is 100 * 203 / 25.4 = 799.2, so 799 dots; 50 mm gives 399.6, so
            // 400. Math.Round sends exact halves to the even neighbour.
            return (int)Math.Round(mm * dpi / 25.4);
        }

        private void btnConnect_Click(object sender, EventArgs e)
        {
            double baudRate;
            // Short-circuits: the baud rate is parsed only when the port box is filled, and it
            // must be digits only.
            if (!Filled(txtPort) || !Number(txtBaudRate, NumberStyles.None, out baudRate))
                return;

            // For LAN (index 3, code 4) txtPort holds the host and txtBaudRate the TCP port.
            int nInterface = interfaces[cboInterface.SelectedIndex];
            int result;
            // 8 data bits, parity 0 (none), 1 stop bit, flow control 0 (none).
            if (chkUnicode.Checked)
                result = x64 ? PvPrnWin32API_x64.ConnectPrinterW(nInterface, txtPort.Text, (int)baudRate, 8, 0, 1, 0)
                             : PvPrnWin32API_x86.ConnectPrinterW(nInterface, txtPort.Text, (int)baudRate, 8, 0, 1, 0);
            else
                result = x64 ? PvPrnWin32API_x64.ConnectPrinter(nInterface, txtPort.Text, (int)baudRate, 8, 0, 1, 0)
                             : PvPrnWin32API_x86.ConnectPrinter(nInterface, txtPort.Text, (int)baudRate, 8, 0, 1, 0);

            // The dpi is read only on success; a failed connect leaves the earlier value in place.
            if (result == (int)SLCS_ERROR_CODE.ERR_CODE_NO_ERROR)
            {
                dpi = x64 ? PvPrnWin32API_x64.GetPrinterDPI() : PvPrnWin32API_x86.GetPrinterDPI();
                lblStatus.Text = "Connected, " + dpi + " dpi";
            }
            else
            {
                lblStatus.Text = "Unable to connect";
            }
        }

        private void btnDisconnect_Click(object sender, EventArgs e)
        {
            bool closed = x64 ? PvPrnWin32API_x64.DisconnectPrinter() : PvPrnWin32API_x86.DisconnectPrinter();
            // A false return, such as a second disconnect, shows "Not connected".
            lblStatus.Text = closed ? "Disconnected" : "Not connected";
        }

        private void btnStatus_Click(object sender, EventArgs e)
        {
            int status = x64 ? PvPrnWin32API_x64.CheckStatus() : PvPrnWin32API_x86.CheckStatus();
            // Three codes are matched exactly; any other status is read as a set of bit flags.
            switch ((SLCS_ERROR_CODE)status)
            {
                case SLCS_ERROR_CODE.ERR_CODE_NO_ERROR:
                    lblStatus.Text = "No error";
                    break;
                case SLCS_ERROR_CODE.ERR_CODE_UNABLE_CONNECT:
                    lblStatus.Text = "Unable to connect";
                    break;
                case SLCS_ERROR_CODE.ERR_CODE_UNKNOWN:
                    lblStatus.Text = "Unknown error";
                    break;
                default:
                    List<string> names = new List<string>();
                    // A member is listed when it shares any bit with the status. code > 0 skips
                    // zero and negative members. A status that matches no member leaves lblStatus
                    // empty.
                    foreach (SLCS_ERROR_CODE code in Enum.GetValues(typeof(SLCS_ERROR_CODE)))
                        if (code > 0 && (status & (int)code) != 0)
                            names.Add(code.ToString());
                    lblStatus.Text = string.Join(", ", names);
                    break;
            }
        }

        // Sends the label settings, the job's items and Prints, and shows whether every call succeeded.
        private void PrintLabel(Func<bool> job)
        {
            double width, length, gap, density, copies;
            // The five boxes are parsed in this order, and the first bad one names itself and
            // returns before anything is sent.
            if (!Number(txtWidth, NumberStyles.AllowDecimalPoint, out width)
                || !Number(txtLength, NumberStyles.AllowDecimalPoint, out length)
                || !Number(txtGap, NumberStyles.AllowDecimalPoint, out gap)
                || !Number(txtDensity, NumberStyles.None, out density)
                || !Number(txtCopies, NumberStyles.None, out copies))
                return;

            // Unboxes the enum value that frmMain_Load added to cboMedia.
            int media = (int)cboMedia.SelectedItem;
            int orientation = (int)SLCS_ORIENTATION.TOP2BOTTOM;
            // Speed -1 is PRINTER_SETTING_SPEED; character set 0 is ICS_USA, code page 6 FCP_CP1252.
            bool ok = x64
                ? PvPrnWin32API_x64.ClearBuffer()
                  && PvPrnWin32API_x64.SetConfigOfPrinter(-1, (int)density, orientation, false, 0, false)
                  && PvPrnWin32API_x64.SetPaper(0, 0, Dots(width), Dots(length), media, 0, Dots(gap))
                  && PvPrnWin32API_x64.SetCharacterset(0, 6)
                : PvPrnWin32API_x86.ClearBuffer()
                  && PvPrnWin32API_x86.SetConfigOfPrinter(-1, (int)density, orientation, false, 0, false)
                  && PvPrnWin32API_x86.SetPaper(0, 0, Dots(width), Dots(length), media, 0, Dots(gap))
                  && PvPrnWin32API_x86.SetCharacterset(0, 6);
            // The job runs only after all settings succeed, and Prints runs only after every item
            // succeeds. lblStatus says only whether the chain failed, not which call failed.
            ok = ok && job() && (x64 ? PvPrnWin32API_x64.Prints(1, (int)copies) : PvPrnWin32API_x86.Prints(1, (int)copies));
            lblStatus.Text = ok ? "Printed" : "Print failed";
        }

        // Device font 3 is ENG_19X30, and the W variant takes code page 6, FCP_CP1252, first.
        private void btnPrintText_Click(object sender, EventArgs e)
        {
            // The lambdas capture text, font and the other locals, so the box is read once, before
            // PrintLabel validates the settings.
            if (!Filled(txtText))
                return;
            string text = txtText.Text;
            // The vector font and its alignment are passed as one-character strings made from the
            // enum values.
            string font = ((char)SLCS_VECTOR_FONT.ASCII).ToString();
            string align = ((char)SLCS_FONT_ALIGNMENT.LEFTALIGN).ToString();
            int direction = (int)SLCS_FONT_DIRECTION.LEFTTORIGHT;
            // The W calls are used when Unicode is checked. All three items print the same text at
            // y 20, 80 and 140.
            if (chkUnicode.Checked)
                PrintLabel(() => x64
                    ? PvPrnWin32API_x64.PrintDeviceFontW(6, 20, 20, 3, 1, 1, rotate, false, text)
                      && PvPrnWin32API_x64.PrintVectorFontW(20, 80, font, 30, 30, "0", false, false, false, rotate, align, direction, text)
                      && PvPrnWin32API_x64.PrintTrueFontW(20, 140, "Arial", 14, rotate, false, false, false, text, true)
                    : PvPrnWin32API_x86.PrintDeviceFontW(6, 20, 20, 3, 1, 1, rotate, false, text)
                      && PvPrnWin32API_x86.PrintVectorFontW(20, 80, font, 30, 30, "0", false, false, false, rotate, align, direction, text)
                      && PvPrnWin32API_x86.PrintTrueFontW(20, 140, "Arial", 14, rotate, false, false, false, text, true));
            else
                PrintLabel(() => x64
                    ? PvPrnWin32API_x64.PrintDeviceFont(20, 20, 3, 1, 1, rotate, false, text)
                      && PvPrnWin32API_x64.PrintVectorFont(20, 80, font, 30, 30, "0", false, false, false, rotate, align, direction, text)
                      && PvPrnWin32API_x64.PrintTrueFont(20, 140, "Arial", 14, rotate, false, false, false, text, true)
                    : PvPrnWin32API_x86.PrintDeviceFont(20, 20, 3, 1, 1, rotate, false, text)
                      && PvPrnWin32API_x86.PrintVectorFont(20, 80, font, 30, 30, "0", false, false, false, rotate, align, direction, text)
                      && PvPrnWin32API_x86.PrintTrueFont(20, 140, "Arial", 14, rotate, false, false, false, text, true));
        }

        // Barcode type 1 is CODE128 and HRI 1 HRI_BELOW_SIZE1.
        private void btnPrintBarcode_Click(object sender, EventArgs e)
        {
            if (!Filled(txtBarcode))
                return;
            string text = txtBarcode.Text;
            // The Unicode branch sends the text as UTF-8 bytes ending in a NUL; the other branch
            // passes the string.
            byte[] data = Encoding.UTF8.GetBytes(text + "\0");
            if (chkUnicode.Checked)
                PrintLabel(() => x64 ? PvPrnWin32API_x64.Print1DBarcode(20, 20, 1, 2, 6, 60, rotate, 1, data)
                                     : PvPrnWin32API_x86.Print1DBarcode(20, 20, 1, 2, 6, 60, rotate, 1, data));
            else
                PrintLabel(() => x64 ? PvPrnWin32API_x64.Print1DBarcode(20, 20, 1, 2, 6, 60, rotate, 1, text)
                                     : PvPrnWin32API_x86.Print1DBarcode(20, 20, 1, 2, 6, 60, rotate, 1, text));
        }

        // QR size 5 is QRSIZE_5 and PDF417 level 2 PDF417_ECC_LEVEL2.
        private void btnPrint2D_Click(object sender, EventArgs e)
        {
            if (!Filled(txtBarcode))
                return;
            // The barcode box feeds all three symbols, and this job has no Unicode variant.
            string data = txtBarcode.Text;
            int model = (int)SLCS_QRCODE_MODEL.QRMODEL_2, level = (int)SLCS_QRCODE_ECC_LEVEL.QRECCLEVEL_M;
            int type = (int)SLCS_PDF417_DATA_TYPE.PDF417_TEXT_TYPE, size = (int)SLCS_DATAMATRIX_SIZE.DATAMATRIX_SIZE_2;
            PrintLabel(() => x64
                ? PvPrnWin32API_x64.PrintQRCode(20, 20, model, level, 5, rotate, data)
                  && PvPrnWin32API_x64.PrintPDF417(20, 200, 10, 5, 2, type, false, 0, 3, 10, rotate, data)
                  && PvPrnWin32API_x64.PrintDataMatrix(300, 20, size, false, rotate, data)
                : PvPrnWin32API_x86.PrintQRCode(20, 20, model, level, 5, rotate, data)
                  && PvPrnWin32API_x86.PrintPDF417(20, 200, 10, 5, 2, type, false, 0, 3, 10, rotate, data)
                  && PvPrnWin32API_x86.PrintDataMatrix(300, 20, size, false, rotate, data));
        }

        private void btnPrintGraphics_Click(object sender, EventArgs e)
        {
            // Nothing needs filling here, and the item coordinates are fixed dots, not scaled by
            // dpi.
            int box = (int)SLCS_BLOCK_OPTION.BOX, line = (int)SLCS_BLOCK_OPTION.LINE_OVER_WRITING;
            int slope = (int)SLCS_BLOCK_OPTION.SLOPE, circle = (int)SLCS_CIRCLE_SIZE.CIRCLE_SIZE_3;
            PrintLabel(() => x64
                ? PvPrnWin32API_x64.PrintBlock(20, 20, 300, 150, box, 4)
                  && PvPrnWin32API_x64.PrintBlock(20, 180, 300, 184, line, 0)
                  && PvPrnWin32API_x64.PrintBlock(20, 200, 300, 300, slope, 4)
                  && PvPrnWin32API_x64.PrintCircle(400, 60, circle, 2)
                : PvPrnWin32API_x86.PrintBlock(20, 20, 300, 150, box, 4)
                  && PvPrnWin32API_x86.PrintBlock(20, 180, 300, 184, line, 0)
                  && PvPrnWin32API_x86.PrintBlock(20, 200, 300, 300, slope, 4)
                  && PvPrnWin32API_x86.PrintCircle(400, 60, circle, 2));
        }

        private void btnPrintImage_Click(object sender, EventArgs e)
        {
            if (!Filled(txtBitmap))
                return;
            // The path goes to the library as typed; this form does not check that the file
            // exists.
            string file = txtBitmap.Text;
            int dither = (int)SLCS_DITHER_OPTION.DITHER_1;
            if (chkUnicode.Checked)
                PrintLabel(() => x64 ? PvPrnWin32API_x64.PrintBitmapFileW(20, 20, file, dither, true)
                                     : PvPrnWin32API_x86.PrintBitmapFileW(20, 20, file, dither, true));
            else
                PrintLabel(() => x64 ? PvPrnWin32API_x64.PrintBitmapFile(20, 20, file, dither, true)
                                     : PvPrnWin32API_x86.PrintBitmapFile(20, 20, file, dither, true));
        }

        // The text is the user's own printer commands: no label settings and no Prints.
        private void btnPrintDirect_Click(object sender, EventArgs e)
        {
            if (!Filled(txtDirect))
                return;
            // Goes straight to PrintDirect, so the width, density and copies boxes are ignored.
            bool ok = x64 ? PvPrnWin32API_x64.PrintDirect(txtDirect.Text, true)
                          : PvPrnWin32API_x86.PrintDirect(txtDirect.Text, true);
            lblStatus.Text = ok ? "Printed" : "Print failed";
        }
    }
}
