/*
 * Tests the engine through BarcodeNETWeb. Each type reads back to its text, add-ons decode as
 * extensions, and check characters, failure handling, file formats, rotation and sizing each
 * change the output as expected. Bitmaps are read back through the Read helper, so most tests
 * check what a scanner sees rather than individual pixels.
 */
using System;
using System.Drawing;
using System.IO;
using ValviNex;
using ValviNex.BarcodeNETException;
using Xunit;
using ZXing;

namespace BarcodeNET.Tests
{
	public class EngineTests
	{
		/// <summary>
		/// Builds a control with only the type and text set; every other setting keeps its default.
		/// </summary>
		static BarcodeNETWeb Web(BARCODE_TYPE type, string text)
		{
			BarcodeNETWeb web = new BarcodeNETWeb();
			web.BarcodeType = type;
			web.BarcodeText = text;
			return web;
		}

		/// <summary>
		/// With IncludeChecksumDigit off, CODE39 reads back unchanged. EAN13 and UPCA still read
		/// with check digits 8 and 2, because Encode always passes the full digits to ZXing.
		/// </summary>
		[Theory]
		[InlineData(BARCODE_TYPE.CODE128, "BarcodeNET", "BarcodeNET")]
		[InlineData(BARCODE_TYPE.CODE39, "B123456", "B123456")]
		[InlineData(BARCODE_TYPE.EAN13, "123456789012", "1234567890128")]
		[InlineData(BARCODE_TYPE.UPCA, "12345678901", "123456789012")]
		[InlineData(BARCODE_TYPE.PDF_417, "BarcodeNET 417", "BarcodeNET 417")]
		public void EachTypeReadsBackToItsText(BARCODE_TYPE type, string text, string read)
		{
			BarcodeNETWeb web = Web(type, text);
			web.IncludeChecksumDigit = false;
			Assert.Equal(read, Read.Text(web.GetBarcodeBitmap()));
		}

		[Theory]
		[InlineData(BARCODE_TYPE.EAN13, "123456789012", "12345", SUPPLEMENTAL_TEXT_STYLE.BELOW_CENTER)]
		[InlineData(BARCODE_TYPE.UPCA, "12345678901", "42", SUPPLEMENTAL_TEXT_STYLE.Shrink)]
		[InlineData(BARCODE_TYPE.EAN13, "123456789012", "90000", SUPPLEMENTAL_TEXT_STYLE.WITHOUT_TEXT)]
		public void AddOnReadsBackBesideTheMainSymbol(BARCODE_TYPE type, string text, string addOn, SUPPLEMENTAL_TEXT_STYLE style)
		{
			BarcodeNETWeb web = Web(type, text);
			web.SupplementalText = addOn;
			web.SupplementalTextStyle = style;
			Bitmap plain = Web(type, text).GetBarcodeBitmap();
			Bitmap bitmap = web.GetBarcodeBitmap();
			// The add-on must make the image wider than the plain symbol with the same text.
			Assert.True(bitmap.Width > plain.Width);
			Result result = Read.Barcode(bitmap);
			Assert.Equal(addOn, result.ResultMetadata[ResultMetadataType.UPC_EAN_EXTENSION]);
		}

		[Fact]
		public void SeparationDistanceMovesTheAddOn()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.EAN13, "123456789012");
			web.SupplementalText = "12";
			int near = web.GetBarcodeBitmap().Width;
			web.SupplementalTextSeparationDistance = 19;
			// Ten more bar widths of gap at BarWidth 1 add exactly 10 pixels.
			Assert.Equal(near + 10, web.GetBarcodeBitmap().Width);
		}

		[Fact]
		public void Code39CheckCharacterIsAddedOnlyWhenAsked()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.CODE39, "B123456");
			Assert.Equal("B123456", Read.Barcode(web.GetBarcodeBitmap(), true).Text);
			// B123456 sums to 32, which selects W as the check character.
			Assert.Equal("B123456W", Read.Text(web.GetBarcodeBitmap()));
			web.IncludeChecksumDigit = false;
			Assert.Equal("B123456", Read.Text(web.GetBarcodeBitmap()));
		}

		/// <summary>
		/// The cases are lower-case letters outside Code39Alphabet, a text that is too short, a
		/// wrong check digit (8 is due), and empty text.
		/// </summary>
		[Theory]
		[InlineData(BARCODE_TYPE.CODE39, "lower case")]
		[InlineData(BARCODE_TYPE.EAN13, "12345")]
		[InlineData(BARCODE_TYPE.EAN13, "1234567890123")]
		[InlineData(BARCODE_TYPE.CODE128, "")]
		public void TextTheTypeCannotEncodeFollowsTheExceptionType(BARCODE_TYPE type, string text)
		{
			BarcodeNETWeb web = Web(type, text);
			web.ExceptionType = EXCEPTION_TYPE.THROW_EXCEPTION;
			Assert.Throws<SymbologyException>(() => web.GetBarcodeBitmap());
			web.ExceptionType = EXCEPTION_TYPE.NO_EXCEPTION;
			// With NO_EXCEPTION an image still comes back, holding only the reason, so nothing
			// decodes.
			Assert.Null(Read.Text(web.GetBarcodeBitmap()));
		}

		[Fact]
		public void BadAddOnIsRefused()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.UPCA, "12345678901");
			// Three digits is neither add-on length.
			web.SupplementalText = "123";
			web.ExceptionType = EXCEPTION_TYPE.THROW_EXCEPTION;
			Assert.Throws<SymbologyException>(() => web.GetBarcodeBitmap());
		}

		/// <summary>
		/// GIF8, BM, FF D8 FF and 89 PNG are the standard headers of these formats.
		/// </summary>
		[Theory]
		[InlineData(FILE_FORMAT.GIF, "GIF8")]
		[InlineData(FILE_FORMAT.BMP, "BM")]
		[InlineData(FILE_FORMAT.JPG, "\xFF\xD8\xFF")]
		[InlineData(FILE_FORMAT.PNG, "\x89PNG")]
		public void EachFileFormatGivesItsBytes(FILE_FORMAT format, string magic)
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.CODE128, "BarcodeNET");
			byte[] bytes = web.GetBarcodeBitmap(format);
			for (int i = 0; i < magic.Length; i++)
				Assert.Equal((byte)magic[i], bytes[i]);
			Assert.Equal("BarcodeNET", Read.Text(new Bitmap(new MemoryStream(bytes))));
		}

		[Fact]
		public void SaveAndStreamWriteTheChosenFormat()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.CODE128, "BarcodeNET");
			string file = Path.GetTempFileName();
			web.SaveToFile(file);
			// SaveToFile with no format is expected to write a GIF; a PNG file starts with 0x89.
			Assert.Equal((byte)'G', File.ReadAllBytes(file)[0]);
			web.SaveToFile(file, FILE_FORMAT.PNG);
			Assert.Equal(0x89, File.ReadAllBytes(file)[0]);
			File.Delete(file);
			// Only the resolution changes; the pixel size does not.
			Assert.Equal(300f, web.GetBarcodeBitmap(300, 300).HorizontalResolution);
		}

		[Fact]
		public void RotationTurnsTheImage()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.CODE128, "BarcodeNET");
			Bitmap upright = web.GetBarcodeBitmap();
			web.RotateAngle = ROTATE_ANGLE.ROTATE_90_DEG;
			Bitmap turned = web.GetBarcodeBitmap();
			// A 90-degree turn swaps width and height, and the bars still read.
			Assert.Equal(upright.Width, turned.Height);
			Assert.Equal(upright.Height, turned.Width);
			Assert.Equal("BarcodeNET", Read.Text(turned));
		}

		[Fact]
		public void BarWidthHeightTextAndBorderChangeTheImage()
		{
			BarcodeNETWeb web = Web(BARCODE_TYPE.CODE128, "BarcodeNET");
			Bitmap plain = web.GetBarcodeBitmap();
			web.BarWidth = 2;
			web.BarHeight = 100;
			web.CustomText = "Custom";
			web.ShowBorder = true;
			web.BarcodeColor = Color.Blue;
			Bitmap changed = web.GetBarcodeBitmap();
			// BarWidth 2 doubles the bars and quiet zones, and BarHeight 100 plus the custom text
			// row add more than 40 pixels. Pixel (0,0) is the border, drawn in BarcodeColor.
			Assert.True(changed.Width > plain.Width * 3 / 2);
			Assert.True(changed.Height > plain.Height + 40);
			Assert.Equal(Color.Blue.ToArgb(), changed.GetPixel(0, 0).ToArgb());
			Assert.Equal("BarcodeNET", Read.Text(changed));
		}

		[Fact]
		public void DefaultTextsEncodeInTheirType()
		{
			BarcodeNETWeb web = new BarcodeNETWeb();
			foreach (BARCODE_TYPE type in Enum.GetValues(typeof(BARCODE_TYPE)))
			{
				web.BarcodeType = type;
				// Each default text must encode in its own type, together with the default add-on
				// for EAN13 and UPCA.
				web.BarcodeText = web.GetDefaultBarcodeText(type);
				web.SupplementalText = web.GetDefaultSupplementalText(type);
				Assert.True(web.BarcodeText.Length <= 15);
				Assert.NotNull(Read.Text(web.GetBarcodeBitmap()));
			}
		}
	}
}
