''' <summary>
''' Form1's jobs, through its own buttons and fields on a shown form. The images were made with
''' Debian's zint 2.11.1:
''' code39.png: zint --barcode=CODE39 --quietzones -d 'CODE-39' -o images/code39.png
''' code39ascii.png: zint --barcode=EXCODE39 --quietzones -d 'Ab+1' -o images/code39ascii.png
''' tilt30.png: zint --barcode=CODE39 --quietzones -d 'TILT' -o images/tilt30.png, then turned 30
''' degrees counter-clockwise: convert images/tilt30.png -background white -rotate -30 images/tilt30.png
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Shows a new Form1, then loads the named file from the images folder beside the running tests
    ''' into the barcode picture box. The caller gets the shown form and disposes it through its
    ''' Using block.
    ''' </summary>
    Private Shared Function ShownWith(file As String) As Form1
        Dim form As New Form1
        form.Show()
        form.barcode.Image = Image.FromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", file))
        Return form
    End Function

    ''' <summary>
    ''' Gathers the three result boxes in the order decoded data, symbology, bar pattern, so one
    ''' Assert.Equal can check them all against an array.
    ''' </summary>
    Private Shared Function Boxes(form As Form1) As String()
        Return {form.txtDecodedData.Text, form.txtSymbology.Text, form.txtBarPattern.Text}
    End Function

    Private Shared Function Area(form As Form1) As String()
        Return {form.txtXStart.Text, form.txtYStart.Text, form.txtXEnd.Text, form.txtYEnd.Text}
    End Function

    ''' <summary>
    ''' Switches to the image tab, then types the four crop fields as raw text, so tests can also
    ''' feed text that does not parse or has decimals.
    ''' </summary>
    Private Shared Sub SetArea(form As Form1, xStart As String, yStart As String, xEnd As String, yEnd As String)
        form.TabControl1.SelectedTab = form.tbpImage
        form.txtXStart.Text = xStart
        form.txtYStart.Text = yStart
        form.txtXEnd.Text = xEnd
        form.txtYEnd.Text = yEnd
    End Sub

    <Fact>
    Public Sub ReadButtonsFillTheirBoxes()
        Using form = ShownWith("code39.png")
            ' The expected bar pattern is compared as one verbatim string, both after Get All Data
            ' and after the bars-only button.
            Dim pattern = "12112121112121121111211121121111112211212111221111121111212121221111111122112111121121211"
            form.btnGetAllData.PerformClick()
            Assert.Equal({"CODE-39", "Code 39", pattern}, Boxes(form))
            ' Each single-read button fills only its own box and leaves the other two empty, even
            ' though Get All Data had filled them just before.
            form.btnReadBarcode.PerformClick()
            Assert.Equal({"CODE-39", "", ""}, Boxes(form))
            form.btnSymbology.PerformClick()
            Assert.Equal({"", "Code 39", ""}, Boxes(form))
            form.btnGetBars.PerformClick()
            Assert.Equal({"", "", pattern}, Boxes(form))
        End Using
    End Sub

    <Fact>
    Public Sub ClearDataEmptiesTheBoxes()
        Using form = ShownWith("code39.png")
            form.btnGetAllData.PerformClick()
            form.btnClearData.PerformClick()
            Assert.Equal({"", "", ""}, Boxes(form))
        End Using
    End Sub

    <Fact>
    Public Sub SelectAndDeselectAllSetTheSymbologiesForTheNextRead()
        Using form = ShownWith("code39.png")
            ' These are the nine symbology check boxes that the select and deselect buttons act
            ' on.
            Dim symbologies = {form.cbC128, form.cbC39, form.cbI2of5, form.cbC11, form.cbC93, form.cbMSI, form.cbUpcEan, form.cbC25, form.cbCodabar}
            form.btnDeselectAll.PerformClick()
            Assert.All(symbologies, Sub(box) Assert.False(box.Checked))
            ' With no symbology checked, a read finds nothing, so all three boxes stay empty.
            form.btnGetAllData.PerformClick()
            Assert.Equal({"", "", ""}, Boxes(form))
            form.btnSelectAll.PerformClick()
            Assert.All(symbologies, Sub(box) Assert.True(box.Checked))
            form.btnGetAllData.PerformClick()
            Assert.Equal("Code 39", form.txtSymbology.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FullAsciiBoxReachesTheDecoder()
        Using form = ShownWith("code39ascii.png")
            ' With the full-ASCII box unchecked, the extended symbol reads as its plain Code 39
            ' characters, where "+B" and "/K" stand for the pairs that full ASCII turns into "b"
            ' and "+".
            form.btnReadBarcode.PerformClick()
            Assert.Equal("A+B/K1", form.txtDecodedData.Text)
            form.cbCode39ASCII.Checked = True
            form.btnReadBarcode.PerformClick()
            Assert.Equal("Ab+1", form.txtDecodedData.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AngleBoxesReachTheDecoder()
        Using form = ShownWith("tilt30.png")
            ' The designer's Angle 0 and Tolerance 20 reach 20 degrees, within 10 of the tilt.
            form.btnReadBarcode.PerformClick()
            Assert.Equal("TILT", form.txtDecodedData.Text)
            ' A partly typed tolerance, such as a lone "-", counts as 0.
            form.txtAngleTolerance.Text = "-"
            form.btnReadBarcode.PerformClick()
            Assert.Equal("", form.txtDecodedData.Text)
            ' Typing a negative angle passes through a lone "-".
            form.txtAngle.Text = "-"
            ' The tolerance is still the lone "-", so it counts as 0, and an angle of exactly 30
            ' matches the tilt with no slack.
            form.txtAngle.Text = "30"
            form.btnReadBarcode.PerformClick()
            Assert.Equal("TILT", form.txtDecodedData.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PartialImageCropsTheArea()
        Using form = ShownWith("code39.png")
            ' Pixel (65, 40) is sampled before cropping. A crop starting at (40, 10) should move
            ' it to (25, 30).
            Dim pixel = CType(form.barcode.Image, Bitmap).GetPixel(40 + 25, 10 + 30)
            ' A decimal end is rounded to a whole pixel.
            SetArea(form, "40", "10", "200", "99.6")
            form.btnGetPartialImg.PerformClick()
            Dim part = CType(form.barcode.Image, Bitmap)
            Assert.Equal(New Size(160, 90), part.Size)
            Assert.Equal(pixel, part.GetPixel(25, 30))
            ' After cropping, the fields are rewritten to the bounds of the new, smaller image.
            Assert.Equal({"0", "0", "160", "90"}, Area(form))
        End Using
    End Sub

    <Fact>
    Public Sub QuadrantLocksTheFieldsAndCropsThatQuarterOfTheArea()
        Using form = ShownWith("code39.png")
            Dim pixel = CType(form.barcode.Image, Bitmap).GetPixel(150, 60)
            ' The starts lie beyond half of the ends.
            SetArea(form, "150", "60", "250", "110")
            ' Choosing a quadrant makes the area fields read-only until btnClear unlocks them.
            form.rbUpperLeft.Checked = True
            Assert.True(form.txtXStart.ReadOnly AndAlso form.txtYEnd.ReadOnly)
            form.btnGetPartialImg.PerformClick()
            Dim part = CType(form.barcode.Image, Bitmap)
            ' The upper-left quarter of the 100 by 50 area is 50 by 25, and it starts at (150,
            ' 60), so that pixel becomes (0, 0).
            Assert.Equal(New Size(50, 25), part.Size)
            Assert.Equal(pixel, part.GetPixel(0, 0))
            form.btnClear.PerformClick()
            Assert.False(form.txtXStart.ReadOnly OrElse form.txtYEnd.ReadOnly)
        End Using
    End Sub

    <Theory>
    <InlineData("x", "200")>
    <InlineData("-5", "200")>
    <InlineData("0", "300")>
    <InlineData("200", "200")>
    Public Sub BadFieldsResetToTheWholeImage(xStart As String, xEnd As String)
        Using form = ShownWith("code39.png")
            Dim whole = form.barcode.Image
            SetArea(form, xStart, "0", xEnd, "116")
            form.btnGetPartialImg.PerformClick()
            Assert.Same(whole, form.barcode.Image)
            Assert.Equal({"0", "0", "272", "116"}, Area(form))
        End Using
    End Sub

    <Fact>
    Public Sub PasteWithNothingOnTheClipboardEndsQuietly()
        Using form = ShownWith("code39.png")
            Dim image = form.barcode.Image
            form.btnPaste.PerformClick()
            ' The image must stay the same object, neither replaced nor cleared.
            Assert.Same(image, form.barcode.Image)
        End Using
    End Sub

    <Fact>
    Public Sub ImagePanelFollowsTheWindowSize()
        Using form = ShownWith("code39.png")
            form.Size = New Size(700, 800)
            Dim panel = form.pnlBarcodeImage
            ' After the resize, the panel keeps a 40-pixel gap to the window's right and bottom
            ' edges.
            Assert.Equal(New Size(form.Width - panel.Left - 40, form.Height - panel.Top - 40), panel.Size)
        End Using
    End Sub

End Class
