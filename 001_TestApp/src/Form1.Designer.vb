<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents barcode As System.Windows.Forms.PictureBox
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtDecodedData As System.Windows.Forms.TextBox
    Friend WithEvents lbDecodedData As System.Windows.Forms.Label
    Friend WithEvents lbSymbology As System.Windows.Forms.Label
    Friend WithEvents txtSymbology As System.Windows.Forms.TextBox
    Friend WithEvents lbBarPattern As System.Windows.Forms.Label
    Friend WithEvents txtBarPattern As System.Windows.Forms.TextBox
    Friend WithEvents btnGetAllData As System.Windows.Forms.Button
    Friend WithEvents btnGetBars As System.Windows.Forms.Button
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents btnSymbology As System.Windows.Forms.Button
    Friend WithEvents btnReadBarcode As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
	Friend WithEvents gbSymbologies As System.Windows.Forms.GroupBox
	Friend WithEvents cbC128 As System.Windows.Forms.CheckBox
	Friend WithEvents cbC39 As System.Windows.Forms.CheckBox
	Friend WithEvents cbC93 As System.Windows.Forms.CheckBox
	Friend WithEvents cbUpcEan As System.Windows.Forms.CheckBox
	Friend WithEvents cbCodabar As System.Windows.Forms.CheckBox
	Friend WithEvents cbMSI As System.Windows.Forms.CheckBox
	Friend WithEvents cbI2of5 As System.Windows.Forms.CheckBox
	Friend WithEvents cbC11 As System.Windows.Forms.CheckBox
	Friend WithEvents cbC25 As System.Windows.Forms.CheckBox
	Friend WithEvents btnDeselectAll As System.Windows.Forms.Button
	Friend WithEvents btnSelectAll As System.Windows.Forms.Button
	Friend WithEvents gbBarcodeInfo As System.Windows.Forms.GroupBox
	Friend WithEvents gbAngles As System.Windows.Forms.GroupBox
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents lbAngle As System.Windows.Forms.Label
	Friend WithEvents lbAngleTolerance As System.Windows.Forms.Label
    Friend WithEvents txtAngleTolerance As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbpImage As System.Windows.Forms.TabPage
    Friend WithEvents tbpData As System.Windows.Forms.TabPage
	Friend WithEvents btnGetPartialImg As System.Windows.Forms.Button
    Friend WithEvents grpImageArea As System.Windows.Forms.GroupBox
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents txtXEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtYEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtXStart As System.Windows.Forms.TextBox
    Friend WithEvents txtYStart As System.Windows.Forms.TextBox
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cbExpandToEAN As System.Windows.Forms.CheckBox
	Friend WithEvents cbCode39ASCII As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents rbUpperLeft As System.Windows.Forms.RadioButton
	Friend WithEvents rbUpperRight As System.Windows.Forms.RadioButton
	Friend WithEvents rbDownwardLeft As System.Windows.Forms.RadioButton
	Friend WithEvents rbDownwardRight As System.Windows.Forms.RadioButton
	Friend WithEvents lbBarcodeImage As System.Windows.Forms.Label
	Friend WithEvents pnlBarcodeImage As System.Windows.Forms.Panel
	Friend WithEvents btnClear As System.Windows.Forms.Button
	Friend WithEvents btnClearData As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
		Me.barcode = New System.Windows.Forms.PictureBox()
		Me.btnGetAllData = New System.Windows.Forms.Button()
		Me.OFD = New System.Windows.Forms.OpenFileDialog()
		Me.btnGetBars = New System.Windows.Forms.Button()
		Me.btnLoadImage = New System.Windows.Forms.Button()
		Me.btnSymbology = New System.Windows.Forms.Button()
		Me.btnReadBarcode = New System.Windows.Forms.Button()
		Me.btnPaste = New System.Windows.Forms.Button()
		Me.txtDecodedData = New System.Windows.Forms.TextBox()
		Me.lbDecodedData = New System.Windows.Forms.Label()
		Me.lbSymbology = New System.Windows.Forms.Label()
		Me.txtSymbology = New System.Windows.Forms.TextBox()
		Me.lbBarPattern = New System.Windows.Forms.Label()
		Me.txtBarPattern = New System.Windows.Forms.TextBox()
		Me.gbSymbologies = New System.Windows.Forms.GroupBox()
		Me.cbCode39ASCII = New System.Windows.Forms.CheckBox()
		Me.cbExpandToEAN = New System.Windows.Forms.CheckBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.btnSelectAll = New System.Windows.Forms.Button()
		Me.btnDeselectAll = New System.Windows.Forms.Button()
		Me.cbC25 = New System.Windows.Forms.CheckBox()
		Me.cbC11 = New System.Windows.Forms.CheckBox()
		Me.cbI2of5 = New System.Windows.Forms.CheckBox()
		Me.cbMSI = New System.Windows.Forms.CheckBox()
		Me.cbCodabar = New System.Windows.Forms.CheckBox()
		Me.cbUpcEan = New System.Windows.Forms.CheckBox()
		Me.cbC93 = New System.Windows.Forms.CheckBox()
		Me.cbC39 = New System.Windows.Forms.CheckBox()
		Me.cbC128 = New System.Windows.Forms.CheckBox()
		Me.gbBarcodeInfo = New System.Windows.Forms.GroupBox()
		Me.btnClearData = New System.Windows.Forms.Button()
		Me.gbAngles = New System.Windows.Forms.GroupBox()
		Me.lbAngleTolerance = New System.Windows.Forms.Label()
		Me.txtAngleTolerance = New System.Windows.Forms.TextBox()
		Me.lbAngle = New System.Windows.Forms.Label()
		Me.txtAngle = New System.Windows.Forms.TextBox()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.tbpData = New System.Windows.Forms.TabPage()
		Me.tbpImage = New System.Windows.Forms.TabPage()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.btnClear = New System.Windows.Forms.Button()
		Me.rbDownwardLeft = New System.Windows.Forms.RadioButton()
		Me.rbDownwardRight = New System.Windows.Forms.RadioButton()
		Me.rbUpperRight = New System.Windows.Forms.RadioButton()
		Me.rbUpperLeft = New System.Windows.Forms.RadioButton()
		Me.grpImageArea = New System.Windows.Forms.GroupBox()
		Me.label4 = New System.Windows.Forms.Label()
		Me.label3 = New System.Windows.Forms.Label()
		Me.txtXEnd = New System.Windows.Forms.TextBox()
		Me.txtYEnd = New System.Windows.Forms.TextBox()
		Me.txtXStart = New System.Windows.Forms.TextBox()
		Me.txtYStart = New System.Windows.Forms.TextBox()
		Me.label1 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.btnGetPartialImg = New System.Windows.Forms.Button()
		Me.pnlBarcodeImage = New System.Windows.Forms.Panel()
		Me.lbBarcodeImage = New System.Windows.Forms.Label()
		Me.gbSymbologies.SuspendLayout()
		Me.gbBarcodeInfo.SuspendLayout()
		Me.gbAngles.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.tbpData.SuspendLayout()
		Me.tbpImage.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.grpImageArea.SuspendLayout()
		Me.pnlBarcodeImage.SuspendLayout()
		Me.SuspendLayout()
		'
		'barcode
		'
		Me.barcode.BackColor = System.Drawing.SystemColors.Window
		Me.barcode.Location = New System.Drawing.Point(0, 0)
		Me.barcode.Name = "barcode"
		Me.barcode.Size = New System.Drawing.Size(504, 184)
		Me.barcode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.barcode.TabIndex = 0
		Me.barcode.TabStop = False
		'
		'btnGetAllData
		'
		Me.btnGetAllData.Location = New System.Drawing.Point(376, 400)
		Me.btnGetAllData.Name = "btnGetAllData"
		Me.btnGetAllData.Size = New System.Drawing.Size(160, 32)
		Me.btnGetAllData.TabIndex = 17
		Me.btnGetAllData.Text = "Get All Data"
		'
		'btnGetBars
		'
		Me.btnGetBars.Location = New System.Drawing.Point(24, 400)
		Me.btnGetBars.Name = "btnGetBars"
		Me.btnGetBars.Size = New System.Drawing.Size(160, 32)
		Me.btnGetBars.TabIndex = 15
		Me.btnGetBars.Text = "Get Bars"
		'
		'btnLoadImage
		'
		Me.btnLoadImage.Location = New System.Drawing.Point(24, 360)
		Me.btnLoadImage.Name = "btnLoadImage"
		Me.btnLoadImage.Size = New System.Drawing.Size(160, 32)
		Me.btnLoadImage.TabIndex = 12
		Me.btnLoadImage.Text = "Load Image"
		'
		'btnSymbology
		'
		Me.btnSymbology.Location = New System.Drawing.Point(376, 360)
		Me.btnSymbology.Name = "btnSymbology"
		Me.btnSymbology.Size = New System.Drawing.Size(160, 32)
		Me.btnSymbology.TabIndex = 14
		Me.btnSymbology.Text = "Get Symbology"
		'
		'btnReadBarcode
		'
		Me.btnReadBarcode.Location = New System.Drawing.Point(200, 400)
		Me.btnReadBarcode.Name = "btnReadBarcode"
		Me.btnReadBarcode.Size = New System.Drawing.Size(160, 32)
		Me.btnReadBarcode.TabIndex = 16
		Me.btnReadBarcode.Text = "Read Barcode"
		'
		'btnPaste
		'
		Me.btnPaste.Location = New System.Drawing.Point(200, 360)
		Me.btnPaste.Name = "btnPaste"
		Me.btnPaste.Size = New System.Drawing.Size(160, 32)
		Me.btnPaste.TabIndex = 13
		Me.btnPaste.Text = "Paste Image"
		'
		'txtDecodedData
		'
		Me.txtDecodedData.Location = New System.Drawing.Point(104, 24)
		Me.txtDecodedData.Name = "txtDecodedData"
		Me.txtDecodedData.Size = New System.Drawing.Size(248, 20)
		Me.txtDecodedData.TabIndex = 0
		Me.txtDecodedData.Text = ""
		'
		'lbDecodedData
		'
		Me.lbDecodedData.Location = New System.Drawing.Point(8, 24)
		Me.lbDecodedData.Name = "lbDecodedData"
		Me.lbDecodedData.Size = New System.Drawing.Size(88, 20)
		Me.lbDecodedData.TabIndex = 9
		Me.lbDecodedData.Text = "Decoded Data"
		'
		'lbSymbology
		'
		Me.lbSymbology.Location = New System.Drawing.Point(8, 56)
		Me.lbSymbology.Name = "lbSymbology"
		Me.lbSymbology.Size = New System.Drawing.Size(88, 20)
		Me.lbSymbology.TabIndex = 11
		Me.lbSymbology.Text = "Symbology"
		'
		'txtSymbology
		'
		Me.txtSymbology.Location = New System.Drawing.Point(104, 56)
		Me.txtSymbology.Name = "txtSymbology"
		Me.txtSymbology.Size = New System.Drawing.Size(248, 20)
		Me.txtSymbology.TabIndex = 1
		Me.txtSymbology.Text = ""
		'
		'lbBarPattern
		'
		Me.lbBarPattern.Location = New System.Drawing.Point(8, 88)
		Me.lbBarPattern.Name = "lbBarPattern"
		Me.lbBarPattern.Size = New System.Drawing.Size(88, 20)
		Me.lbBarPattern.TabIndex = 13
		Me.lbBarPattern.Text = "Bar Pattern"
		'
		'txtBarPattern
		'
		Me.txtBarPattern.Location = New System.Drawing.Point(104, 88)
		Me.txtBarPattern.Name = "txtBarPattern"
		Me.txtBarPattern.Size = New System.Drawing.Size(248, 20)
		Me.txtBarPattern.TabIndex = 2
		Me.txtBarPattern.Text = ""
		'
		'gbSymbologies
		'
		Me.gbSymbologies.Controls.AddRange(New System.Windows.Forms.Control() {Me.cbCode39ASCII, Me.cbExpandToEAN, Me.Label5, Me.btnSelectAll, Me.btnDeselectAll, Me.cbC25, Me.cbC11, Me.cbI2of5, Me.cbMSI, Me.cbCodabar, Me.cbUpcEan, Me.cbC93, Me.cbC39, Me.cbC128})
		Me.gbSymbologies.Location = New System.Drawing.Point(8, 8)
		Me.gbSymbologies.Name = "gbSymbologies"
		Me.gbSymbologies.Size = New System.Drawing.Size(504, 176)
		Me.gbSymbologies.TabIndex = 1
		Me.gbSymbologies.TabStop = False
		Me.gbSymbologies.Text = "Decoded Data Options"
		'
		'cbCode39ASCII
		'
		Me.cbCode39ASCII.Location = New System.Drawing.Point(200, 24)
		Me.cbCode39ASCII.Name = "cbCode39ASCII"
		Me.cbCode39ASCII.Size = New System.Drawing.Size(120, 24)
		Me.cbCode39ASCII.TabIndex = 1
		Me.cbCode39ASCII.Text = "Code 39 Full ASCII"
		'
		'cbExpandToEAN
		'
		Me.cbExpandToEAN.Location = New System.Drawing.Point(16, 24)
		Me.cbExpandToEAN.Name = "cbExpandToEAN"
		Me.cbExpandToEAN.Size = New System.Drawing.Size(112, 24)
		Me.cbExpandToEAN.TabIndex = 0
		Me.cbExpandToEAN.Text = "Expand to EAN"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(8, 56)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(176, 16)
		Me.Label5.TabIndex = 11
		Me.Label5.Text = "Select the symbologies to decode"
		'
		'btnSelectAll
		'
		Me.btnSelectAll.Location = New System.Drawing.Point(368, 96)
		Me.btnSelectAll.Name = "btnSelectAll"
		Me.btnSelectAll.Size = New System.Drawing.Size(120, 24)
		Me.btnSelectAll.TabIndex = 11
		Me.btnSelectAll.Text = "Select All"
		'
		'btnDeselectAll
		'
		Me.btnDeselectAll.Location = New System.Drawing.Point(368, 136)
		Me.btnDeselectAll.Name = "btnDeselectAll"
		Me.btnDeselectAll.Size = New System.Drawing.Size(120, 24)
		Me.btnDeselectAll.TabIndex = 12
		Me.btnDeselectAll.Text = "Deselect All"
		'
		'cbC25
		'
		Me.cbC25.Location = New System.Drawing.Point(232, 104)
		Me.cbC25.Name = "cbC25"
		Me.cbC25.Size = New System.Drawing.Size(88, 32)
		Me.cbC25.TabIndex = 9
		Me.cbC25.Text = "Code 2 of 5"
		'
		'cbC11
		'
		Me.cbC11.Location = New System.Drawing.Point(112, 136)
		Me.cbC11.Name = "cbC11"
		Me.cbC11.Size = New System.Drawing.Size(88, 32)
		Me.cbC11.TabIndex = 7
		Me.cbC11.Text = "Code 11"
		'
		'cbI2of5
		'
		Me.cbI2of5.Checked = True
		Me.cbI2of5.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbI2of5.Location = New System.Drawing.Point(112, 72)
		Me.cbI2of5.Name = "cbI2of5"
		Me.cbI2of5.Size = New System.Drawing.Size(112, 32)
		Me.cbI2of5.TabIndex = 5
		Me.cbI2of5.Text = "Interleaved 2 of 5"
		'
		'cbMSI
		'
		Me.cbMSI.Location = New System.Drawing.Point(16, 104)
		Me.cbMSI.Name = "cbMSI"
		Me.cbMSI.Size = New System.Drawing.Size(88, 32)
		Me.cbMSI.TabIndex = 8
		Me.cbMSI.Text = "MSI Plessey"
		'
		'cbCodabar
		'
		Me.cbCodabar.Location = New System.Drawing.Point(16, 136)
		Me.cbCodabar.Name = "cbCodabar"
		Me.cbCodabar.Size = New System.Drawing.Size(88, 32)
		Me.cbCodabar.TabIndex = 4
		Me.cbCodabar.Text = "Codabar"
		'
		'cbUpcEan
		'
		Me.cbUpcEan.Location = New System.Drawing.Point(112, 104)
		Me.cbUpcEan.Name = "cbUpcEan"
		Me.cbUpcEan.Size = New System.Drawing.Size(88, 32)
		Me.cbUpcEan.TabIndex = 6
		Me.cbUpcEan.Text = "UPC/EAN"
		'
		'cbC93
		'
		Me.cbC93.Location = New System.Drawing.Point(232, 136)
		Me.cbC93.Name = "cbC93"
		Me.cbC93.Size = New System.Drawing.Size(88, 32)
		Me.cbC93.TabIndex = 10
		Me.cbC93.Text = "Code 93"
		'
		'cbC39
		'
		Me.cbC39.Checked = True
		Me.cbC39.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbC39.Location = New System.Drawing.Point(232, 72)
		Me.cbC39.Name = "cbC39"
		Me.cbC39.Size = New System.Drawing.Size(88, 32)
		Me.cbC39.TabIndex = 3
		Me.cbC39.Text = "Code 39"
		'
		'cbC128
		'
		Me.cbC128.Checked = True
		Me.cbC128.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbC128.Location = New System.Drawing.Point(16, 72)
		Me.cbC128.Name = "cbC128"
		Me.cbC128.Size = New System.Drawing.Size(88, 32)
		Me.cbC128.TabIndex = 2
		Me.cbC128.Text = "Code 128"
		'
		'gbBarcodeInfo
		'
		Me.gbBarcodeInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbDecodedData, Me.txtDecodedData, Me.lbSymbology, Me.lbBarPattern, Me.txtBarPattern, Me.txtSymbology, Me.btnClearData})
		Me.gbBarcodeInfo.Location = New System.Drawing.Point(8, 192)
		Me.gbBarcodeInfo.Name = "gbBarcodeInfo"
		Me.gbBarcodeInfo.Size = New System.Drawing.Size(504, 120)
		Me.gbBarcodeInfo.TabIndex = 2
		Me.gbBarcodeInfo.TabStop = False
		Me.gbBarcodeInfo.Text = "Barcode Information"
		'
		'btnClearData
		'
		Me.btnClearData.Location = New System.Drawing.Point(368, 48)
		Me.btnClearData.Name = "btnClearData"
		Me.btnClearData.Size = New System.Drawing.Size(120, 24)
		Me.btnClearData.TabIndex = 3
		Me.btnClearData.Text = "Clear Data"
		'
		'gbAngles
		'
		Me.gbAngles.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbAngleTolerance, Me.txtAngleTolerance, Me.lbAngle, Me.txtAngle})
		Me.gbAngles.Location = New System.Drawing.Point(8, 8)
		Me.gbAngles.Name = "gbAngles"
		Me.gbAngles.Size = New System.Drawing.Size(504, 56)
		Me.gbAngles.TabIndex = 0
		Me.gbAngles.TabStop = False
		Me.gbAngles.Text = "Angles"
		'
		'lbAngleTolerance
		'
		Me.lbAngleTolerance.AutoSize = True
		Me.lbAngleTolerance.Location = New System.Drawing.Point(260, 24)
		Me.lbAngleTolerance.Name = "lbAngleTolerance"
		Me.lbAngleTolerance.Size = New System.Drawing.Size(87, 16)
		Me.lbAngleTolerance.TabIndex = 3
		Me.lbAngleTolerance.Text = "Angle Tolerance"
		'
		'txtAngleTolerance
		'
		Me.txtAngleTolerance.Location = New System.Drawing.Point(372, 22)
		Me.txtAngleTolerance.Name = "txtAngleTolerance"
		Me.txtAngleTolerance.Size = New System.Drawing.Size(64, 20)
		Me.txtAngleTolerance.TabIndex = 1
		Me.txtAngleTolerance.Text = "20"
		'
		'lbAngle
		'
		Me.lbAngle.AutoSize = True
		Me.lbAngle.Location = New System.Drawing.Point(68, 24)
		Me.lbAngle.Name = "lbAngle"
		Me.lbAngle.Size = New System.Drawing.Size(33, 16)
		Me.lbAngle.TabIndex = 1
		Me.lbAngle.Text = "Angle"
		'
		'txtAngle
		'
		Me.txtAngle.Location = New System.Drawing.Point(124, 22)
		Me.txtAngle.Name = "txtAngle"
		Me.txtAngle.Size = New System.Drawing.Size(64, 20)
		Me.txtAngle.TabIndex = 0
		Me.txtAngle.Text = "0"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.tbpData, Me.tbpImage})
		Me.TabControl1.Location = New System.Drawing.Point(16, 8)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(528, 344)
		Me.TabControl1.TabIndex = 0
		'
		'tbpData
		'
		Me.tbpData.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbSymbologies, Me.gbBarcodeInfo})
		Me.tbpData.Location = New System.Drawing.Point(4, 22)
		Me.tbpData.Name = "tbpData"
		Me.tbpData.Size = New System.Drawing.Size(520, 318)
		Me.tbpData.TabIndex = 1
		Me.tbpData.Text = "Data"
		'
		'tbpImage
		'
		Me.tbpImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.grpImageArea, Me.btnGetPartialImg, Me.gbAngles})
		Me.tbpImage.Location = New System.Drawing.Point(4, 22)
		Me.tbpImage.Name = "tbpImage"
		Me.tbpImage.Size = New System.Drawing.Size(520, 318)
		Me.tbpImage.TabIndex = 0
		Me.tbpImage.Text = "Image"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClear, Me.rbDownwardLeft, Me.rbDownwardRight, Me.rbUpperRight, Me.rbUpperLeft})
		Me.GroupBox1.Location = New System.Drawing.Point(8, 72)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(504, 96)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Region of Image to Crop"
		'
		'btnClear
		'
		Me.btnClear.Location = New System.Drawing.Point(280, 32)
		Me.btnClear.Name = "btnClear"
		Me.btnClear.Size = New System.Drawing.Size(160, 32)
		Me.btnClear.TabIndex = 6
		Me.btnClear.Text = "Clear"
		'
		'rbDownwardLeft
		'
		Me.rbDownwardLeft.Location = New System.Drawing.Point(144, 24)
		Me.rbDownwardLeft.Name = "rbDownwardLeft"
		Me.rbDownwardLeft.Size = New System.Drawing.Size(104, 16)
		Me.rbDownwardLeft.TabIndex = 3
		Me.rbDownwardLeft.Text = "Bottom Left"
		'
		'rbDownwardRight
		'
		Me.rbDownwardRight.Location = New System.Drawing.Point(144, 64)
		Me.rbDownwardRight.Name = "rbDownwardRight"
		Me.rbDownwardRight.Size = New System.Drawing.Size(104, 16)
		Me.rbDownwardRight.TabIndex = 5
		Me.rbDownwardRight.Text = "Bottom Right"
		'
		'rbUpperRight
		'
		Me.rbUpperRight.Location = New System.Drawing.Point(32, 64)
		Me.rbUpperRight.Name = "rbUpperRight"
		Me.rbUpperRight.Size = New System.Drawing.Size(88, 16)
		Me.rbUpperRight.TabIndex = 4
		Me.rbUpperRight.Text = "Upper Right"
		'
		'rbUpperLeft
		'
		Me.rbUpperLeft.Location = New System.Drawing.Point(32, 24)
		Me.rbUpperLeft.Name = "rbUpperLeft"
		Me.rbUpperLeft.Size = New System.Drawing.Size(80, 16)
		Me.rbUpperLeft.TabIndex = 2
		Me.rbUpperLeft.Text = "Upper Left"
		'
		'grpImageArea
		'
		Me.grpImageArea.Controls.AddRange(New System.Windows.Forms.Control() {Me.label4, Me.label3, Me.txtXEnd, Me.txtYEnd, Me.txtXStart, Me.txtYStart, Me.label1, Me.label2})
		Me.grpImageArea.Location = New System.Drawing.Point(8, 176)
		Me.grpImageArea.Name = "grpImageArea"
		Me.grpImageArea.Size = New System.Drawing.Size(504, 96)
		Me.grpImageArea.TabIndex = 2
		Me.grpImageArea.TabStop = False
		Me.grpImageArea.Text = "Area of Image to Crop"
		'
		'label4
		'
		Me.label4.AutoSize = True
		Me.label4.Location = New System.Drawing.Point(280, 56)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(35, 16)
		Me.label4.TabIndex = 10
		Me.label4.Text = "End Y"
		'
		'label3
		'
		Me.label3.AutoSize = True
		Me.label3.Location = New System.Drawing.Point(280, 24)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(35, 16)
		Me.label3.TabIndex = 9
		Me.label3.Text = "End X"
		'
		'txtXEnd
		'
		Me.txtXEnd.Location = New System.Drawing.Point(328, 24)
		Me.txtXEnd.Name = "txtXEnd"
		Me.txtXEnd.Size = New System.Drawing.Size(152, 20)
		Me.txtXEnd.TabIndex = 9
		Me.txtXEnd.Text = "100"
		'
		'txtYEnd
		'
		Me.txtYEnd.Location = New System.Drawing.Point(328, 56)
		Me.txtYEnd.Name = "txtYEnd"
		Me.txtYEnd.Size = New System.Drawing.Size(152, 20)
		Me.txtYEnd.TabIndex = 10
		Me.txtYEnd.Text = "100"
		'
		'txtXStart
		'
		Me.txtXStart.Location = New System.Drawing.Point(64, 24)
		Me.txtXStart.Name = "txtXStart"
		Me.txtXStart.Size = New System.Drawing.Size(152, 20)
		Me.txtXStart.TabIndex = 7
		Me.txtXStart.Text = "0"
		'
		'txtYStart
		'
		Me.txtYStart.Location = New System.Drawing.Point(64, 56)
		Me.txtYStart.Name = "txtYStart"
		Me.txtYStart.Size = New System.Drawing.Size(152, 20)
		Me.txtYStart.TabIndex = 8
		Me.txtYStart.Text = "0"
		'
		'label1
		'
		Me.label1.AutoSize = True
		Me.label1.Location = New System.Drawing.Point(16, 24)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(39, 16)
		Me.label1.TabIndex = 7
		Me.label1.Text = "Start X"
		'
		'label2
		'
		Me.label2.AutoSize = True
		Me.label2.Location = New System.Drawing.Point(16, 56)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(39, 16)
		Me.label2.TabIndex = 8
		Me.label2.Text = "Start Y"
		'
		'btnGetPartialImg
		'
		Me.btnGetPartialImg.Location = New System.Drawing.Point(184, 280)
		Me.btnGetPartialImg.Name = "btnGetPartialImg"
		Me.btnGetPartialImg.Size = New System.Drawing.Size(160, 32)
		Me.btnGetPartialImg.TabIndex = 11
		Me.btnGetPartialImg.Text = "Get Partial Image"
		'
		'pnlBarcodeImage
		'
		Me.pnlBarcodeImage.AutoScroll = True
		Me.pnlBarcodeImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.barcode})
		Me.pnlBarcodeImage.Location = New System.Drawing.Point(32, 456)
		Me.pnlBarcodeImage.Name = "pnlBarcodeImage"
		Me.pnlBarcodeImage.Size = New System.Drawing.Size(504, 184)
		Me.pnlBarcodeImage.TabIndex = 19
		'
		'lbBarcodeImage
		'
		Me.lbBarcodeImage.Location = New System.Drawing.Point(24, 440)
		Me.lbBarcodeImage.Name = "lbBarcodeImage"
		Me.lbBarcodeImage.Size = New System.Drawing.Size(88, 16)
		Me.lbBarcodeImage.TabIndex = 20
		Me.lbBarcodeImage.Text = "Barcode Image"
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(576, 653)
		Me.Controls.Add(Me.lbBarcodeImage)
		Me.Controls.Add(Me.pnlBarcodeImage)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.btnGetAllData)
		Me.Controls.Add(Me.btnGetBars)
		Me.Controls.Add(Me.btnReadBarcode)
		Me.Controls.Add(Me.btnSymbology)
		Me.Controls.Add(Me.btnLoadImage)
		Me.Controls.Add(Me.btnPaste)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Name = "Form1"
		Me.Text = "IDAutomation Barcode Recognition Test Application"
		Me.gbSymbologies.ResumeLayout(False)
		Me.gbBarcodeInfo.ResumeLayout(False)
		Me.gbAngles.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.tbpData.ResumeLayout(False)
		Me.tbpImage.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.grpImageArea.ResumeLayout(False)
		Me.pnlBarcodeImage.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
