using System;
using System.Drawing;
using System.IO;
using IDAutomation.BarcodeDecoder;
using Xunit;

/// <summary>
/// The images were made in this folder with Debian's zint 2.11.1, by the command beside each use.
/// </summary>
public class BarcodeDecoderTests
{
	static readonly string[] Nothing = { "", "", "" };

	static BarcodeDecoder AllOn()
	{
		return new BarcodeDecoder
		{
			DecodeCodabar = true, DecodeCode11 = true, DecodeCode128 = true, DecodeCode2of5 = true, DecodeCode39 = true,
			DecodeCode93 = true, DecodeInterleaved2of5 = true, DecodeMSI = true, DecodeUpcEan = true, AngleTolerance = 20
		};
	}

	static string[] Read(BarcodeDecoder decoder, string file)
	{
		using (Image image = Image.FromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", file)))
			return decoder.ReadBarcode(image);
	}

	// Every option on, so each read also shows that no other symbology reads the image first.
	[Theory]
	// zint --barcode=CODE39 --quietzones -d 'CODE-39' -o images/code39.png
	[InlineData("code39.png", "CODE-39", "Code 39", "12112121112121121111211121121111112211212111221111121111212121221111111122112111121121211")]
	// zint --barcode=CODE128 --quietzones -d 'Ab1234567890' -o images/code128.png
	[InlineData("code128.png", "Ab1234567890", "Code 128", "2112141113231214211131411122321311233311212411122141211232212331112")]
	// zint --barcode=CODE93 --quietzones -d 'Code 93' -o images/code93.png
	[InlineData("code93.png", "Code 93", "Code 93", "1111412113111222111211221222112211121222112212113112111411111114111212211312111111411")]
	// zint --barcode=EANX --quietzones -d '501234567890' -o images/ean13.png
	[InlineData("ean13.png", "5012345678900", "EAN-13", "11132111222221214111132132111111111413121213311232113211111")]
	// zint --barcode=EANX --quietzones -d '9638507' -o images/ean8.png
	[InlineData("ean8.png", "96385074", "EAN-8", "1113112111414111213111111231321113121132111")]
	// zint --barcode=UPCA --quietzones -d '03600029145' -o images/upca.png
	[InlineData("upca.png", "036000291452", "UPC-A", "11132111411111432113211321111111212231122221113212312122111")]
	// zint --barcode=UPCE --quietzones -d '0123456' -o images/upce.png
	[InlineData("upce.png", "01234565", "UPC-E", "111122221221411231113211114111111")]
	// zint --barcode=C25INTER --quietzones -d '123456' -o images/i2of5.png
	[InlineData("i2of5.png", "123456", "Interleaved 2 of 5", "1111211211112221211211122112221111211")]
	// zint --barcode=C25IND --quietzones -d '1234' -o images/code2of5.png
	[InlineData("code2of5.png", "1234", "Code 2 of 5", "212111211111112111211111212121111111111121112121112")]
	// zint --barcode=CODABAR --quietzones -d 'A40156B' -o images/codabar.png
	[InlineData("codabar.png", "40156", "Codabar", "1122121111211211111112211111221121111211121111211212112")]
	// zint --barcode=CODE11 --quietzones -d '123-45' -o images/code11.png (two check digits added)
	[InlineData("code11.png", "123-4552", "Code 11", "11221121112112112122111111211111212121211121211112112111221")]
	// zint --barcode=MSI_PLESSEY --quietzones -d '1234' -o images/msi.png
	[InlineData("msi.png", "1234", "MSI Plessey", "2112121221121221121212212112211212121")]
	public void ReadsDataSymbologyAndBarPattern(string file, string data, string symbology, string pattern)
	{
		Assert.Equal(new[] { data, symbology, pattern }, Read(AllOn(), file));
	}

	// The form starts with Code 128, Code 39 and Interleaved 2 of 5 ticked; one of them is unticked.
	[Fact]
	public void SymbologySwitchedOffReadsNothing()
	{
		var decoder = new BarcodeDecoder { DecodeCode128 = true, DecodeInterleaved2of5 = true, AngleTolerance = 20 };
		Assert.Equal(Nothing, Read(decoder, "code39.png"));
		decoder = new BarcodeDecoder { DecodeCode39 = true, DecodeInterleaved2of5 = true, AngleTolerance = 20 };
		Assert.Equal(Nothing, Read(decoder, "code128.png"));
	}

	// zint --barcode=EXCODE39 --quietzones -d 'Ab+1' -o images/code39ascii.png
	[Theory]
	[InlineData(true, "Ab+1")]
	[InlineData(false, "A+B/K1")]
	public void Code39FullAsciiTurnsPairsIntoAscii(bool fullAscii, string data)
	{
		BarcodeDecoder decoder = AllOn();
		decoder.Code39FullAscii = fullAscii;
		Assert.Equal(data, Read(decoder, "code39ascii.png")[0]);
	}

	[Theory]
	[InlineData("upca.png", "0036000291452", "UPC-A")]
	[InlineData("upce.png", "0012345000065", "UPC-E")]
	public void ExpandToEAN13GivesThirteenDigits(string file, string data, string symbology)
	{
		BarcodeDecoder decoder = AllOn();
		decoder.ExpandToEAN13 = true;
		string[] read = Read(decoder, file);
		Assert.Equal(new[] { data, symbology }, new[] { read[0], read[1] });
	}

	// zint --barcode=CODE39 --quietzones -d 'TILT' -o images/tilt30.png, then turned 30 degrees
	// counter-clockwise: convert images/tilt30.png -background white -rotate -30 images/tilt30.png
	[Fact]
	public void TiltedBarcodeReadsOnlyAtItsAngle()
	{
		BarcodeDecoder decoder = AllOn();
		decoder.AngleTolerance = 0;
		Assert.Equal(Nothing, Read(decoder, "tilt30.png"));
		decoder.Angle = 30;
		Assert.Equal("TILT", Read(decoder, "tilt30.png")[0]);
	}

	[Fact]
	public void NoImageGivesThreeEmptyStrings()
	{
		Assert.Equal(Nothing, AllOn().ReadBarcode(null));
	}
}
