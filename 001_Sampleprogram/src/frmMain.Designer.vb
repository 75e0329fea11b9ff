<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.cboInterface = New System.Windows.Forms.ComboBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.chkUnicode = New System.Windows.Forms.CheckBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.btnStatus = New System.Windows.Forms.Button()
        Me.lblPaper = New System.Windows.Forms.Label()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtGap = New System.Windows.Forms.TextBox()
        Me.cboMedia = New System.Windows.Forms.ComboBox()
        Me.txtDensity = New System.Windows.Forms.TextBox()
        Me.txtCopies = New System.Windows.Forms.TextBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.btnPrintText = New System.Windows.Forms.Button()
        Me.btnPrintGraphics = New System.Windows.Forms.Button()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.btnPrintBarcode = New System.Windows.Forms.Button()
        Me.btnPrint2D = New System.Windows.Forms.Button()
        Me.txtBitmap = New System.Windows.Forms.TextBox()
        Me.btnPrintImage = New System.Windows.Forms.Button()
        Me.txtDirect = New System.Windows.Forms.TextBox()
        Me.btnPrintDirect = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(108, 9)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Text = "Port / host"
        '
        'lblBaudRate
        '
        Me.lblBaudRate.AutoSize = True
        Me.lblBaudRate.Location = New System.Drawing.Point(294, 9)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Text = "Baud rate / TCP port"
        '
        'cboInterface
        '
        Me.cboInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInterface.Items.AddRange(New Object() {"Serial", "Parallel", "USB", "LAN", "Bluetooth"})
        Me.cboInterface.Location = New System.Drawing.Point(12, 25)
        Me.cboInterface.Name = "cboInterface"
        Me.cboInterface.Size = New System.Drawing.Size(90, 21)
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(108, 25)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(180, 20)
        '
        'txtBaudRate
        '
        Me.txtBaudRate.Location = New System.Drawing.Point(294, 25)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(70, 20)
        Me.txtBaudRate.Text = "9600"
        '
        'chkUnicode
        '
        Me.chkUnicode.AutoSize = True
        Me.chkUnicode.Location = New System.Drawing.Point(380, 27)
        Me.chkUnicode.Name = "chkUnicode"
        Me.chkUnicode.Text = "Unicode"
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(12, 51)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(90, 23)
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Location = New System.Drawing.Point(108, 51)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(90, 23)
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'btnStatus
        '
        Me.btnStatus.Location = New System.Drawing.Point(204, 51)
        Me.btnStatus.Name = "btnStatus"
        Me.btnStatus.Size = New System.Drawing.Size(90, 23)
        Me.btnStatus.Text = "Status"
        Me.btnStatus.UseVisualStyleBackColor = True
        '
        'lblPaper
        '
        Me.lblPaper.AutoSize = True
        Me.lblPaper.Location = New System.Drawing.Point(12, 90)
        Me.lblPaper.Name = "lblPaper"
        Me.lblPaper.Text = "Width, length, gap (mm)"
        '
        'lblMedia
        '
        Me.lblMedia.AutoSize = True
        Me.lblMedia.Location = New System.Drawing.Point(204, 90)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Text = "Media, density, copies"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(12, 106)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(56, 20)
        Me.txtWidth.Text = "100"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(74, 106)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(56, 20)
        Me.txtLength.Text = "50"
        '
        'txtGap
        '
        Me.txtGap.Location = New System.Drawing.Point(136, 106)
        Me.txtGap.Name = "txtGap"
        Me.txtGap.Size = New System.Drawing.Size(56, 20)
        Me.txtGap.Text = "3"
        '
        'cboMedia
        '
        Me.cboMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedia.Location = New System.Drawing.Point(204, 106)
        Me.cboMedia.Name = "cboMedia"
        Me.cboMedia.Size = New System.Drawing.Size(100, 21)
        '
        'txtDensity
        '
        Me.txtDensity.Location = New System.Drawing.Point(310, 106)
        Me.txtDensity.Name = "txtDensity"
        Me.txtDensity.Size = New System.Drawing.Size(40, 20)
        Me.txtDensity.Text = "10"
        '
        'txtCopies
        '
        Me.txtCopies.Location = New System.Drawing.Point(356, 106)
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.Size = New System.Drawing.Size(40, 20)
        Me.txtCopies.Text = "1"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(12, 145)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(282, 20)
        Me.txtText.Text = "Sample"
        '
        'btnPrintText
        '
        Me.btnPrintText.Location = New System.Drawing.Point(300, 143)
        Me.btnPrintText.Name = "btnPrintText"
        Me.btnPrintText.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintText.Text = "Print text"
        Me.btnPrintText.UseVisualStyleBackColor = True
        '
        'btnPrintGraphics
        '
        Me.btnPrintGraphics.Location = New System.Drawing.Point(416, 143)
        Me.btnPrintGraphics.Name = "btnPrintGraphics"
        Me.btnPrintGraphics.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintGraphics.Text = "Print graphics"
        Me.btnPrintGraphics.UseVisualStyleBackColor = True
        '
        'txtBarcode
        '
        Me.txtBarcode.Location = New System.Drawing.Point(12, 174)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(282, 20)
        Me.txtBarcode.Text = "12345678"
        '
        'btnPrintBarcode
        '
        Me.btnPrintBarcode.Location = New System.Drawing.Point(300, 172)
        Me.btnPrintBarcode.Name = "btnPrintBarcode"
        Me.btnPrintBarcode.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintBarcode.Text = "Print barcode"
        Me.btnPrintBarcode.UseVisualStyleBackColor = True
        '
        'btnPrint2D
        '
        Me.btnPrint2D.Location = New System.Drawing.Point(416, 172)
        Me.btnPrint2D.Name = "btnPrint2D"
        Me.btnPrint2D.Size = New System.Drawing.Size(110, 23)
        Me.btnPrint2D.Text = "Print 2D codes"
        Me.btnPrint2D.UseVisualStyleBackColor = True
        '
        'txtBitmap
        '
        Me.txtBitmap.Location = New System.Drawing.Point(12, 203)
        Me.txtBitmap.Name = "txtBitmap"
        Me.txtBitmap.Size = New System.Drawing.Size(282, 20)
        '
        'btnPrintImage
        '
        Me.btnPrintImage.Location = New System.Drawing.Point(300, 201)
        Me.btnPrintImage.Name = "btnPrintImage"
        Me.btnPrintImage.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintImage.Text = "Print bitmap"
        Me.btnPrintImage.UseVisualStyleBackColor = True
        '
        'txtDirect
        '
        Me.txtDirect.Location = New System.Drawing.Point(12, 232)
        Me.txtDirect.Multiline = True
        Me.txtDirect.Name = "txtDirect"
        Me.txtDirect.Size = New System.Drawing.Size(282, 80)
        '
        'btnPrintDirect
        '
        Me.btnPrintDirect.Location = New System.Drawing.Point(300, 230)
        Me.btnPrintDirect.Name = "btnPrintDirect"
        Me.btnPrintDirect.Size = New System.Drawing.Size(110, 23)
        Me.btnPrintDirect.Text = "Print direct"
        Me.btnPrintDirect.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 325)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Not connected"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 350)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.cboInterface)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtBaudRate)
        Me.Controls.Add(Me.chkUnicode)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.btnDisconnect)
        Me.Controls.Add(Me.btnStatus)
        Me.Controls.Add(Me.lblPaper)
        Me.Controls.Add(Me.lblMedia)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.txtGap)
        Me.Controls.Add(Me.cboMedia)
        Me.Controls.Add(Me.txtDensity)
        Me.Controls.Add(Me.txtCopies)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.btnPrintText)
        Me.Controls.Add(Me.btnPrintGraphics)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.btnPrintBarcode)
        Me.Controls.Add(Me.btnPrint2D)
        Me.Controls.Add(Me.txtBitmap)
        Me.Controls.Add(Me.btnPrintImage)
        Me.Controls.Add(Me.txtDirect)
        Me.Controls.Add(Me.btnPrintDirect)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "Sample program"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboInterface As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents chkUnicode As System.Windows.Forms.CheckBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents btnStatus As System.Windows.Forms.Button
    Friend WithEvents lblPaper As System.Windows.Forms.Label
    Friend WithEvents lblMedia As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents txtGap As System.Windows.Forms.TextBox
    Friend WithEvents cboMedia As System.Windows.Forms.ComboBox
    Friend WithEvents txtDensity As System.Windows.Forms.TextBox
    Friend WithEvents txtCopies As System.Windows.Forms.TextBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintText As System.Windows.Forms.Button
    Friend WithEvents btnPrintGraphics As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintBarcode As System.Windows.Forms.Button
    Friend WithEvents btnPrint2D As System.Windows.Forms.Button
    Friend WithEvents txtBitmap As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintImage As System.Windows.Forms.Button
    Friend WithEvents txtDirect As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintDirect As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
