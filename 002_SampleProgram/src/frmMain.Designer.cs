namespace SampleProgram
{
    partial class frmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblPort = new System.Windows.Forms.Label();
            this.lblBaudRate = new System.Windows.Forms.Label();
            this.cboInterface = new System.Windows.Forms.ComboBox();
            this.txtPort = new System.Windows.Forms.TextBox();
            this.txtBaudRate = new System.Windows.Forms.TextBox();
            this.chkUnicode = new System.Windows.Forms.CheckBox();
            this.btnConnect = new System.Windows.Forms.Button();
            this.btnDisconnect = new System.Windows.Forms.Button();
            this.btnStatus = new System.Windows.Forms.Button();
            this.lblPaper = new System.Windows.Forms.Label();
            this.lblMedia = new System.Windows.Forms.Label();
            this.txtWidth = new System.Windows.Forms.TextBox();
            this.txtLength = new System.Windows.Forms.TextBox();
            this.txtGap = new System.Windows.Forms.TextBox();
            this.cboMedia = new System.Windows.Forms.ComboBox();
            this.txtDensity = new System.Windows.Forms.TextBox();
            this.txtCopies = new System.Windows.Forms.TextBox();
            this.txtText = new System.Windows.Forms.TextBox();
            this.btnPrintText = new System.Windows.Forms.Button();
            this.btnPrintGraphics = new System.Windows.Forms.Button();
            this.txtBarcode = new System.Windows.Forms.TextBox();
            this.btnPrintBarcode = new System.Windows.Forms.Button();
            this.btnPrint2D = new System.Windows.Forms.Button();
            this.txtBitmap = new System.Windows.Forms.TextBox();
            this.btnPrintImage = new System.Windows.Forms.Button();
            this.txtDirect = new System.Windows.Forms.TextBox();
            this.btnPrintDirect = new System.Windows.Forms.Button();
            this.lblStatus = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblPort
            // 
            this.lblPort.AutoSize = true;
            this.lblPort.Location = new System.Drawing.Point(108, 9);
            this.lblPort.Name = "lblPort";
            this.lblPort.Text = "Port / host";
            // 
            // lblBaudRate
            // 
            this.lblBaudRate.AutoSize = true;
            this.lblBaudRate.Location = new System.Drawing.Point(294, 9);
            this.lblBaudRate.Name = "lblBaudRate";
            this.lblBaudRate.Text = "Baud rate / TCP port";
            // 
            // cboInterface
            // 
            this.cboInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboInterface.Items.AddRange(new object[] {
            "Serial",
            "Parallel",
            "USB",
            "LAN",
            "Bluetooth"});
            this.cboInterface.Location = new System.Drawing.Point(12, 25);
            this.cboInterface.Name = "cboInterface";
            this.cboInterface.Size = new System.Drawing.Size(90, 21);
            // 
            // txtPort
            // 
            this.txtPort.Location = new System.Drawing.Point(108, 25);
            this.txtPort.Name = "txtPort";
            this.txtPort.Size = new System.Drawing.Size(180, 20);
            // 
            // txtBaudRate
            // 
            this.txtBaudRate.Location = new System.Drawing.Point(294, 25);
            this.txtBaudRate.Name = "txtBaudRate";
            this.txtBaudRate.Size = new System.Drawing.Size(70, 20);
            this.txtBaudRate.Text = "9600";
            // 
            // chkUnicode
            // 
            this.chkUnicode.AutoSize = true;
            this.chkUnicode.Location = new System.Drawing.Point(380, 27);
            this.chkUnicode.Name = "chkUnicode";
            this.chkUnicode.Text = "Unicode";
            // 
            // btnConnect
            // 
            this.btnConnect.Location = new System.Drawing.Point(12, 51);
            this.btnConnect.Name = "btnConnect";
            this.btnConnect.Size = new System.Drawing.Size(90, 23);
            this.btnConnect.Text = "Connect";
            this.btnConnect.UseVisualStyleBackColor = true;
            this.btnConnect.Click += new System.EventHandler(this.btnConnect_Click);
            // 
            // btnDisconnect
            // 
            this.btnDisconnect.Location = new System.Drawing.Point(108, 51);
            this.btnDisconnect.Name = "btnDisconnect";
            this.btnDisconnect.Size = new System.Drawing.Size(90, 23);
            this.btnDisconnect.Text = "Disconnect";
            this.btnDisconnect.UseVisualStyleBackColor = true;
            this.btnDisconnect.Click += new System.EventHandler(this.btnDisconnect_Click);
            // 
            // btnStatus
            // 
            this.btnStatus.Location = new System.Drawing.Point(204, 51);
            this.btnStatus.Name = "btnStatus";
            this.btnStatus.Size = new System.Drawing.Size(90, 23);
            this.btnStatus.Text = "Status";
            this.btnStatus.UseVisualStyleBackColor = true;
            this.btnStatus.Click += new System.EventHandler(this.btnStatus_Click);
            // 
            // lblPaper
            // 
            this.lblPaper.AutoSize = true;
            this.lblPaper.Location = new System.Drawing.Point(12, 90);
            this.lblPaper.Name = "lblPaper";
            this.lblPaper.Text = "Width, length, gap (mm)";
            // 
            // lblMedia
            // 
            this.lblMedia.AutoSize = true;
            this.lblMedia.Location = new System.Drawing.Point(204, 90);
            this.lblMedia.Name = "lblMedia";
            this.lblMedia.Text = "Media, density, copies";
            // 
            // txtWidth
            // 
            this.txtWidth.Location = new System.Drawing.Point(12, 106);
            this.txtWidth.Name = "txtWidth";
            this.txtWidth.Size = new System.Drawing.Size(56, 20);
            this.txtWidth.Text = "100";
            // 
            // txtLength
            // 
            this.txtLength.Location = new System.Drawing.Point(74, 106);
            this.txtLength.Name = "txtLength";
            this.txtLength.Size = new System.Drawing.Size(56, 20);
            this.txtLength.Text = "50";
            // 
            // txtGap
            // 
            this.txtGap.Location = new System.Drawing.Point(136, 106);
            this.txtGap.Name = "txtGap";
            this.txtGap.Size = new System.Drawing.Size(56, 20);
            this.txtGap.Text = "3";
            // 
            // cboMedia
            // 
            this.cboMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMedia.Location = new System.Drawing.Point(204, 106);
            this.cboMedia.Name = "cboMedia";
            this.cboMedia.Size = new System.Drawing.Size(100, 21);
            // 
            // txtDensity
            // 
            this.txtDensity.Location = new System.Drawing.Point(310, 106);
            this.txtDensity.Name = "txtDensity";
            this.txtDensity.Size = new System.Drawing.Size(40, 20);
            this.txtDensity.Text = "10";
            // 
            // txtCopies
            // 
            this.txtCopies.Location = new System.Drawing.Point(356, 106);
            this.txtCopies.Name = "txtCopies";
            this.txtCopies.Size = new System.Drawing.Size(40, 20);
            this.txtCopies.Text = "1";
            // 
            // txtText
            // 
            this.txtText.Location = new System.Drawing.Point(12, 145);
            this.txtText.Name = "txtText";
            this.txtText.Size = new System.Drawing.Size(282, 20);
            this.txtText.Text = "Sample";
            // 
            // btnPrintText
            // 
            this.btnPrintText.Location = new System.Drawing.Point(300, 143);
            this.btnPrintText.Name = "btnPrintText";
            this.btnPrintText.Size = new System.Drawing.Size(110, 23);
            this.btnPrintText.Text = "Print text";
            this.btnPrintText.UseVisualStyleBackColor = true;
            this.btnPrintText.Click += new System.EventHandler(this.btnPrintText_Click);
            // 
            // btnPrintGraphics
            // 
            this.btnPrintGraphics.Location = new System.Drawing.Point(416, 143);
            this.btnPrintGraphics.Name = "btnPrintGraphics";
            this.btnPrintGraphics.Size = new System.Drawing.Size(110, 23);
            this.btnPrintGraphics.Text = "Print graphics";
            this.btnPrintGraphics.UseVisualStyleBackColor = true;
            this.btnPrintGraphics.Click += new System.EventHandler(this.btnPrintGraphics_Click);
            // 
            // txtBarcode
            // 
            this.txtBarcode.Location = new System.Drawing.Point(12, 174);
            this.txtBarcode.Name = "txtBarcode";
            this.txtBarcode.Size = new System.Drawing.Size(282, 20);
            this.txtBarcode.Text = "12345678";
            // 
            // btnPrintBarcode
            // 
            this.btnPrintBarcode.Location = new System.Drawing.Point(300, 172);
            this.btnPrintBarcode.Name = "btnPrintBarcode";
            this.btnPrintBarcode.Size = new System.Drawing.Size(110, 23);
            this.btnPrintBarcode.Text = "Print barcode";
            this.btnPrintBarcode.UseVisualStyleBackColor = true;
            this.btnPrintBarcode.Click += new System.EventHandler(this.btnPrintBarcode_Click);
            // 
            // btnPrint2D
            // 
            this.btnPrint2D.Location = new System.Drawing.Point(416, 172);
            this.btnPrint2D.Name = "btnPrint2D";
            this.btnPrint2D.Size = new System.Drawing.Size(110, 23);
            this.btnPrint2D.Text = "Print 2D codes";
            this.btnPrint2D.UseVisualStyleBackColor = true;
            this.btnPrint2D.Click += new System.EventHandler(this.btnPrint2D_Click);
            // 
            // txtBitmap
            // 
            this.txtBitmap.Location = new System.Drawing.Point(12, 203);
            this.txtBitmap.Name = "txtBitmap";
            this.txtBitmap.Size = new System.Drawing.Size(282, 20);
            // 
            // btnPrintImage
            // 
            this.btnPrintImage.Location = new System.Drawing.Point(300, 201);
            this.btnPrintImage.Name = "btnPrintImage";
            this.btnPrintImage.Size = new System.Drawing.Size(110, 23);
            this.btnPrintImage.Text = "Print bitmap";
            this.btnPrintImage.UseVisualStyleBackColor = true;
            this.btnPrintImage.Click += new System.EventHandler(this.btnPrintImage_Click);
            // 
            // txtDirect
            // 
            this.txtDirect.Location = new System.Drawing.Point(12, 232);
            this.txtDirect.Multiline = true;
            this.txtDirect.Name = "txtDirect";
            this.txtDirect.Size = new System.Drawing.Size(282, 80);
            // 
            // btnPrintDirect
            // 
            this.btnPrintDirect.Location = new System.Drawing.Point(300, 230);
            this.btnPrintDirect.Name = "btnPrintDirect";
            this.btnPrintDirect.Size = new System.Drawing.Size(110, 23);
            this.btnPrintDirect.Text = "Print direct";
            this.btnPrintDirect.UseVisualStyleBackColor = true;
            this.btnPrintDirect.Click += new System.EventHandler(this.btnPrintDirect_Click);
            // 
            // lblStatus
            // 
            this.lblStatus.AutoSize = true;
            this.lblStatus.Location = new System.Drawing.Point(12, 325);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Text = "Not connected";
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(540, 350);
            this.Controls.Add(this.lblPort);
            this.Controls.Add(this.lblBaudRate);
            this.Controls.Add(this.cboInterface);
            this.Controls.Add(this.txtPort);
            this.Controls.Add(this.txtBaudRate);
            this.Controls.Add(this.chkUnicode);
            this.Controls.Add(this.btnConnect);
            this.Controls.Add(this.btnDisconnect);
            this.Controls.Add(this.btnStatus);
            this.Controls.Add(this.lblPaper);
            this.Controls.Add(this.lblMedia);
            this.Controls.Add(this.txtWidth);
            this.Controls.Add(this.txtLength);
            this.Controls.Add(this.txtGap);
            this.Controls.Add(this.cboMedia);
            this.Controls.Add(this.txtDensity);
            this.Controls.Add(this.txtCopies);
            this.Controls.Add(this.txtText);
            this.Controls.Add(this.btnPrintText);
            this.Controls.Add(this.btnPrintGraphics);
            this.Controls.Add(this.txtBarcode);
            this.Controls.Add(this.btnPrintBarcode);
            this.Controls.Add(this.btnPrint2D);
            this.Controls.Add(this.txtBitmap);
            this.Controls.Add(this.btnPrintImage);
            this.Controls.Add(this.txtDirect);
            this.Controls.Add(this.btnPrintDirect);
            this.Controls.Add(this.lblStatus);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "frmMain";
            this.Text = "SampleProgram";
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblPort;
        private System.Windows.Forms.Label lblBaudRate;
        private System.Windows.Forms.ComboBox cboInterface;
        private System.Windows.Forms.TextBox txtPort;
        private System.Windows.Forms.TextBox txtBaudRate;
        private System.Windows.Forms.CheckBox chkUnicode;
        private System.Windows.Forms.Button btnConnect;
        private System.Windows.Forms.Button btnDisconnect;
        private System.Windows.Forms.Button btnStatus;
        private System.Windows.Forms.Label lblPaper;
        private System.Windows.Forms.Label lblMedia;
        private System.Windows.Forms.TextBox txtWidth;
        private System.Windows.Forms.TextBox txtLength;
        private System.Windows.Forms.TextBox txtGap;
        private System.Windows.Forms.ComboBox cboMedia;
        private System.Windows.Forms.TextBox txtDensity;
        private System.Windows.Forms.TextBox txtCopies;
        private System.Windows.Forms.TextBox txtText;
        private System.Windows.Forms.Button btnPrintText;
        private System.Windows.Forms.Button btnPrintGraphics;
        private System.Windows.Forms.TextBox txtBarcode;
        private System.Windows.Forms.Button btnPrintBarcode;
        private System.Windows.Forms.Button btnPrint2D;
        private System.Windows.Forms.TextBox txtBitmap;
        private System.Windows.Forms.Button btnPrintImage;
        private System.Windows.Forms.TextBox txtDirect;
        private System.Windows.Forms.Button btnPrintDirect;
        private System.Windows.Forms.Label lblStatus;
    }
}
