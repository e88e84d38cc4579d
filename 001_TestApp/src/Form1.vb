Public Class Form1

    Dim reader As New IDAutomation.BarcodeDecoder.BarcodeDecoder
    ''' <summary>
    ''' Drawn from the displayed image so GetPixel is available whatever Image type was loaded or
    ''' pasted.
    ''' </summary>
    Dim copy As System.Drawing.Bitmap
    ''' <summary>
    ''' Becomes the displayed image once the crop finishes.
    ''' </summary>
    Dim partialImage As System.Drawing.Bitmap

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Handles the button to recognize and extract all barcode recognition data and return them to textboxes.
    Private Sub btnGetAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAllData.Click
        ' Make sure the options are set before recognizing the barcode
        SetCheckBoxes()

        Dim data As String() = reader.ReadBarcode(barcode.Image)
        ' Index 0 holds the decoded text, 1 the symbology and 2 the bar pattern, as the three text
        ' boxes show.
        txtDecodedData.Text = data(0)
        txtSymbology.Text = data(1)
        txtBarPattern.Text = data(2)
    End Sub

    ' Handle the button to recognize the bar pattern and return it to the textboxes
    Private Sub btnGetBars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBars.Click
        ' Make sure the options are set before recognizing the barcode
        SetCheckBoxes()

        Dim data As String() = reader.ReadBarcode(barcode.Image)
        txtBarPattern.Text = data(2)
        txtSymbology.Text = ""
        txtDecodedData.Text = ""
    End Sub

    ' Handles the button to load a new image to be decoded
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
		With OFD
			.CheckFileExists = True
			.ShowReadOnly = False
			.Filter = "All Files|*.*|JPEG Image|*.jpg;*.jpeg|TIFF Image|*.tif|Bitmap Image|*.bmp|PNG Image|*.png|WMF Image| *.wmf|EMF Image| *.emf|EXIF Image|*.exif|GIF Image|*.gif"
			' FilterIndex is 1-based, so 2 preselects the JPEG filter rather than All Files.
			.FilterIndex = 2

			If .ShowDialog = DialogResult.OK Then
				' The end fields are set to the full image size, so a crop with default start
				' fields covers the whole image.
				' The image it replaces is released, which frees its file.
				Dim previous As Image = barcode.Image
				Me.barcode.Image = Image.FromFile(.FileName)
				previous?.Dispose()
				txtXEnd.Text = barcode.Image.Width.ToString
				txtYEnd.Text = barcode.Image.Height.ToString
			End If
		End With
    End Sub

	' Handles the button to recognize the symbology type and decoded data
	Private Sub btnReadBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadBarcode.Click
		' Make sure the options are set before recognizing the barcode
		SetCheckBoxes()

		Dim data As String() = reader.ReadBarcode(barcode.Image)
		txtDecodedData.Text = data(0)
		txtBarPattern.Text = ""
		txtSymbology.Text = ""
	End Sub

	' Handles the button to recognize the symbology and return it to the textbox
	Private Sub btnSymbology_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSymbology.Click
		' Make sure the options are set before recognizing the barcode
		SetCheckBoxes()

		Dim data As String() = reader.ReadBarcode(barcode.Image)
		txtSymbology.Text = data(1)
		txtBarPattern.Text = ""
		txtDecodedData.Text = ""
	End Sub

	' Handles the button to paste an image from the clipboard into the picturebox
	Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click

		' Paste the image into the picturebox
		PasteImage()

		' If the image pasted in was null, exit
		If barcode.Image Is Nothing Then Exit Sub

		' Assign calculated dimentions for the form end dimentions
		txtXEnd.Text = barcode.Image.Width.ToString
		txtYEnd.Text = barcode.Image.Height.ToString
	End Sub

	' Listens for a control-v to paste and submits it to the same location the button pastes to
	Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

		' If the user pressed CTRL-V resolve it the same as the click event
		If e.Control And e.KeyCode = Keys.V Then
			' Paste the image into the picturebox
			PasteImage()

			' If the image pasted in was null, exit
			If barcode.Image Is Nothing Then Exit Sub

			' Assign calculated dimentions for the form end dimentions
			txtXEnd.Text = barcode.Image.Width.ToString
			txtYEnd.Text = barcode.Image.Height.ToString
		End If
	End Sub

	' Pastes the image from the clipboard
	Public Sub PasteImage()
		' Test the clipboard to see if an image is avaiable and paste this image if it is
		If System.Windows.Forms.Clipboard.GetDataObject?.GetDataPresent(DataFormats.Bitmap) Then
			' With no bitmap on the clipboard the previous image stays, and callers still refresh
			' the end fields from it.
			barcode.Image = CType(Clipboard.GetDataObject().GetData(DataFormats.Bitmap), Image)
		End If
	End Sub

	' Selects all Symbology Types for Reading
	Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
		' Turn on all the checkboxes
		cbC128.Checked = True
		cbC39.Checked = True
		cbI2of5.Checked = True
		cbC11.Checked = True
		cbC93.Checked = True
		cbMSI.Checked = True
		cbUpcEan.Checked = True
		cbC25.Checked = True
		cbCodabar.Checked = True
	End Sub

	' Deselects all Symbology Types for Reading
	Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
		' Turn off all the checkboxes
		cbC128.Checked = False
		cbC39.Checked = False
		cbI2of5.Checked = False
		cbC11.Checked = False
		cbC93.Checked = False
		cbMSI.Checked = False
		cbUpcEan.Checked = False
		cbC25.Checked = False
		cbCodabar.Checked = False
	End Sub

	' Set all the symbology checkbox states according to the visual interface
	Private Sub SetCheckBoxes()
		' Checkbox changes reach the reader only here, so every read calls this first. Angle and
		' tolerance reach it as their text changes.
		reader.DecodeCodabar = cbCodabar.Checked
		reader.DecodeCode11 = cbC11.Checked
		reader.DecodeCode128 = cbC128.Checked
		reader.DecodeCode2of5 = cbC25.Checked
		reader.DecodeCode39 = cbC39.Checked
		reader.DecodeCode93 = cbC93.Checked
		reader.DecodeInterleaved2of5 = cbI2of5.Checked
		reader.DecodeMSI = cbMSI.Checked
		reader.DecodeUpcEan = cbUpcEan.Checked
		reader.ExpandToEAN13 = cbExpandToEAN.Checked
		reader.Code39FullAscii = cbCode39ASCII.Checked
	End Sub

	Private Sub gbSymbologies_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbSymbologies.Enter

	End Sub

    ' Change the item tilt to the value entered in the form
    Private Sub txtAngle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAngle.TextChanged
        ' Comparing a String with Nothing treats Nothing as "", so clearing the box sets 0. The
        ' designer's initial "0" reaches the reader through this handler.
        If (txtAngle.Text = Nothing) Then
            reader.Angle = 0
        Else
            reader.Angle = Val(txtAngle.Text)
        End If
    End Sub

    ' Change the angle tolerance allowed for this image to the value in the form
    Private Sub txtAngleTolerance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAngleTolerance.TextChanged
        ' An empty box sets 0. The designer's initial "20" reaches the reader through this
        ' handler.
        If (txtAngleTolerance.Text = Nothing) Then
            reader.AngleTolerance = 0
        Else
            reader.AngleTolerance = Val(txtAngleTolerance.Text)
        End If
    End Sub

	Private Sub btnGetPartialImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetPartialImg.Click

		' Exit if barcode is blank
		If barcode.Image Is Nothing Then Exit Sub

		'Copy the whole image, releasing the copy from the click before
		copy?.Dispose()
		copy = New Bitmap(barcode.Image, barcode.Image.Width, barcode.Image.Height)

		Dim x, y As Integer

		' Validate the inputs
		If IsNumeric(txtXStart.Text) = False Or IsNumeric(txtYStart.Text) = False Or IsNumeric(txtXEnd.Text) = False Or IsNumeric(txtYEnd.Text) = False Then
			txtXStart.Text = "0"
			txtYStart.Text = "0"
			txtXEnd.Text = barcode.Image.Width.ToString
			txtYEnd.Text = barcode.Image.Height.ToString
			Exit Sub
		End If

		' Assign variables for inputs
		Dim xs As Integer = CInt(txtXStart.Text)
		Dim ys As Integer = CInt(txtYStart.Text)
		Dim xe As Integer = CInt(txtXEnd.Text)
		Dim ye As Integer = CInt(txtYEnd.Text)

		' Validate end points with actual end and beginning points
		' If a point lies outside the image, or the beginning point is not before the end, go back to the whole file
		If xs < 0 Or xs > barcode.Image.Width Or txtXStart.Text = "" Or xe > barcode.Image.Width Or txtXEnd.Text = "" Or ys < 0 Or ys > barcode.Image.Height Or txtYStart.Text = "" Or ye > barcode.Image.Height Or txtYEnd.Text = "" Or xs >= xe Or ys >= ye Then
			xs = 0 'Set Start Point to beginning
			txtXStart.Text = "0"
			ys = 0 'Set Start Point to beginning
			txtYStart.Text = "0"
			xe = barcode.Image.Width 'Set End Point to the end
			txtXEnd.Text = barcode.Image.Width.ToString
			ye = barcode.Image.Height 'Set End Point to the end
			txtYEnd.Text = barcode.Image.Height.ToString
			Exit Sub
		End If

		'Calculate Quadrants
		If rbUpperLeft.Checked = True Then
			' Quadrants halve the area between start and end. For a 200x100 selection, Upper Left
			' gives 0..100 by 0..50. With xs = 40 and xe = 200 it gives 40..120.
			xe = CInt((xs + xe) / 2)
			ye = CInt((ys + ye) / 2)
		ElseIf rbUpperRight.Checked = True Then
			' Upper Right starts halfway from xs to xe. For 200x100 the result is x 100..200 and
			' y 0..50, so w = 100 and l = 50.
			xs = CInt((xs + xe) / 2)
			ye = CInt((ys + ye) / 2)
		ElseIf rbDownwardLeft.Checked = True Then
			xe = CInt((xs + xe) / 2)
			ys = CInt((ys + ye) / 2)
		ElseIf rbDownwardRight.Checked = True Then
			' CInt rounds halves to even, so xs = 0 and xe = 101 give 50, xe = 103 gives 52.
			xs = CInt((xs + xe) / 2)
			ys = CInt((ys + ye) / 2)
		End If

		' Calculate width and length for the generated Bitmap.  
		Dim w As Integer = xe - xs
		Dim l As Integer = ye - ys

		' Ensure width and length to not be longer then the original.  If is go back to the original
		If w > barcode.Image.Width Then
			w = barcode.Image.Width
			xe = barcode.Image.Width
		End If
		If l > barcode.Image.Height Then
			l = barcode.Image.Height
			ye = barcode.Image.Height
		End If

		partialImage = New Bitmap(w, l)

		'Assign pixel information to barcode
		For x = xs To (xe - 1)
			For y = ys To (ye - 1)
				partialImage.SetPixel(x - xs, y - ys, copy.GetPixel(x, y))
			Next y
		Next x


		' Assign the new bitmap to the picturebox and release the image it replaces
		Dim previous As Image = barcode.Image
		barcode.Image = partialImage
		previous.Dispose()

		' Fill out x and y start and endpoints
		txtXStart.Text = "0"
		txtYStart.Text = "0"
		txtXEnd.Text = barcode.Image.Width.ToString
		txtYEnd.Text = barcode.Image.Height.ToString

	End Sub

	' Handles the button to clear the radio button to specify the
	' area of an image to crop and return it to the textboxes
	Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
		' Unchecking fires each CheckedChanged handler, which unlocks the coordinate fields.
		rbUpperLeft.Checked = False
		rbUpperRight.Checked = False
		rbDownwardLeft.Checked = False
		rbDownwardRight.Checked = False
	End Sub

	' When executing any of the 4 buttons in the 
	' area of the image to get crop process,
	' the area to crop text boxes are updated accordingly.

	' Handles the button to specify the area of an image to crop
	Private Sub rbUpperLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUpperLeft.CheckedChanged
		' The fields stay locked while any quadrant is chosen, because the quadrant is computed
		' from the values already in them. All four handlers share this rule.
		If rbUpperLeft.Checked = True Or rbUpperRight.Checked = True Or rbDownwardLeft.Checked = True Or rbDownwardRight.Checked = True Then
			txtXStart.ReadOnly = True
			txtXEnd.ReadOnly = True
			txtYStart.ReadOnly = True
			txtYEnd.ReadOnly = True
		Else
			txtXStart.ReadOnly = False
			txtXEnd.ReadOnly = False
			txtYStart.ReadOnly = False
			txtYEnd.ReadOnly = False
		End If
	End Sub

	' Handles the button to specify the area of an image to crop
	Private Sub rbDownwardLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDownwardLeft.CheckedChanged
		If rbUpperLeft.Checked = True Or rbUpperRight.Checked = True Or rbDownwardLeft.Checked = True Or rbDownwardRight.Checked = True Then
			txtXStart.ReadOnly = True
			txtXEnd.ReadOnly = True
			txtYStart.ReadOnly = True
			txtYEnd.ReadOnly = True
		Else
			txtXStart.ReadOnly = False
			txtXEnd.ReadOnly = False
			txtYStart.ReadOnly = False
			txtYEnd.ReadOnly = False
		End If
	End Sub

	' Handles the button to specify the area of an image to crop
	Private Sub rbDownwardRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDownwardRight.CheckedChanged
		If rbUpperLeft.Checked = True Or rbUpperRight.Checked = True Or rbDownwardLeft.Checked = True Or rbDownwardRight.Checked = True Then
			txtXStart.ReadOnly = True
			txtXEnd.ReadOnly = True
			txtYStart.ReadOnly = True
			txtYEnd.ReadOnly = True
		Else
			txtXStart.ReadOnly = False
			txtXEnd.ReadOnly = False
			txtYStart.ReadOnly = False
			txtYEnd.ReadOnly = False
		End If
	End Sub

	' Handles the button to specify the area of an image to crop
	Private Sub rbUpperRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUpperRight.CheckedChanged
		If rbUpperLeft.Checked = True Or rbUpperRight.Checked = True Or rbDownwardLeft.Checked = True Or rbDownwardRight.Checked = True Then
			txtXStart.ReadOnly = True
			txtXEnd.ReadOnly = True
			txtYStart.ReadOnly = True
			txtYEnd.ReadOnly = True
		Else
			txtXStart.ReadOnly = False
			txtXEnd.ReadOnly = False
			txtYStart.ReadOnly = False
			txtYEnd.ReadOnly = False
		End If
	End Sub

	' Handles the button to clear the data fields and return them to the textboxes
	Private Sub btnClearData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearData.Click
		txtBarPattern.Text = ""
		txtDecodedData.Text = ""
		txtSymbology.Text = ""
	End Sub

	Private Sub Form1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
		' Resize the picture panel
		pnlBarcodeImage.Height = Me.Height - pnlBarcodeImage.Location.Y - 40
		pnlBarcodeImage.Width = Me.Width - pnlBarcodeImage.Location.X - 40
	End Sub

End Class
