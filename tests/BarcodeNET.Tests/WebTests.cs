/*
 * Runs end-to-end checks against the example pages served on the local host, decoding the returned
 * images with ZXing to confirm their content. It covers the image server's query string, postbacks
 * on the image and HTML web forms, saving files to disk, and the multiple-barcode pages.
 */
using System.IO;
using System.Text.RegularExpressions;
using Xunit;
using ZXing;

namespace BarcodeNET.Tests
{
	public class WebTests
	{
		/// <summary>
		/// Four folders above the test binary's folder, taken as the root that holds the example's
		/// saved files.
		/// </summary>
		static readonly string Repo = Path.GetFullPath(Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "../../../.."));

		[Theory]
		[InlineData("BarcodeNETImageServer/ImageServer.aspx")]
		[InlineData("BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx")]
		public void ImageServerAnswersTheQueryWithTheImage(string page)
		{
			string type;
			// Twelve EAN-13 digits with a five-digit supplement, rotated 90 degrees, which the
			// reader's AutoRotate still decodes.
			Result result = Read.Barcode(Site.Image(Site.Root + page + "?BarcodeText=123456789012&BarcodeType=EAN13&SupplementalText=12345&FileFormat=PNG&RotateAngle=ROTATE_90_DEG&SupplementalTextSeparationDistance=12", out type));
			Assert.Equal("image/png", type);
			// The decoded text adds the check digit 8 to the twelve digits sent.
			Assert.Equal("1234567890128", result.Text);
			Assert.Equal("12345", result.ResultMetadata[ResultMetadataType.UPC_EAN_EXTENSION]);
		}

		[Fact]
		public void ImageWebFormChangesOnPostBackAndSaves()
		{
			const string page = "BarcodeNETExampleCS/BarcodeNETWebExampleCS/WebForm2.aspx";
			string html = Site.Get(page);
			string type;
			Assert.Equal("BarcodeNET", Read.Text(Site.Image(Site.ImageUrl(html), out type)));
			Assert.Equal("image/gif", type);

			// Posting __EVENTTARGET as BarcodeType mimics the dropdown's own postback, and the
			// page then shows an eleven-digit UPC-A value, read back with check digit 2.
			html = Site.PostBack(page, html, "__EVENTTARGET", "BarcodeType", "BarcodeType", "UPCA", "FileFormat", "JPG");
			Assert.Contains("value=\"12345678901\"", html);
			Assert.Equal("123456789012", Read.Text(Site.Image(Site.ImageUrl(html), out type)));
			Assert.Equal("image/jpeg", type);

			// A non-numeric height is posted with the Show button, and the image still reads the
			// same.
			html = Site.PostBack(page, html, "BarHieght", "tall", "Button1", "Show");
			Assert.Equal("123456789012", Read.Text(Site.Image(Site.ImageUrl(html), out type)));

			string folder = Path.Combine(Repo, "BarcodeNETExampleCS");
			// Old files are deleted first so that the checks below only see what this Save wrote.
			foreach (string file in new[] { "test.bmp", "test.jpg", "test.png", "test2.gif" })
				File.Delete(Path.Combine(folder, file));
			html = Site.PostBack(page, html, "BarHieght", "60", "FileFormat", "GIF", "Button2", "Save");
			Assert.Contains("Success save to current directory", html);
			Assert.Equal("123456789012", Read.Text(new System.Drawing.Bitmap(Path.Combine(folder, "test.png"))));
			// The first bytes are checked against the BMP, JPEG and GIF signatures.
			Assert.Equal((byte)'B', File.ReadAllBytes(Path.Combine(folder, "test.bmp"))[0]);
			Assert.Equal(0xFF, File.ReadAllBytes(Path.Combine(folder, "test.jpg"))[0]);
			Assert.Equal((byte)'G', File.ReadAllBytes(Path.Combine(folder, "test2.gif"))[0]);
		}

		[Fact]
		public void HtmlWebFormDrawsAndChangesOnPostBack()
		{
			const string page = "BarcodeNETHtmlExampleCS/DynamicExampleCS.aspx";
			string html = Site.Get(page);
			Assert.Contains("<span style='display:inline-block", html);
			// Switches to EAN13 in blue with the supplement below centre, so the digits and
			// supplement appear as element text.
			html = Site.PostBack(page, html, "__EVENTTARGET", "BarcodeType", "BarcodeType", "EAN13", "BarcodeColor", "Blue", "SupplementalTexStyle", "BELOW_CENTER");
			Assert.Contains(">1234567890128<", html);
			Assert.Contains(">12345<", html);
			Assert.Contains("background:#0000ff", html);
			// An empty height and a null ShowBarcodeText untick the text box, so the digits go but
			// the bars remain.
			html = Site.PostBack(page, html, "BarHieght", "", "ShowBarcodeText", null, "Button1", "Show");
			Assert.DoesNotContain(">1234567890128<", html);
			Assert.Contains("<span style='display:inline-block", html);
		}

		[Theory]
		[InlineData("BarcodeNETHtmlExampleCS/MultipleBarcodeClient.aspx", "<table cellspacing='0'")]
		[InlineData("BarcodeNETExampleCS/BarcodeNETExampleCS/MultipleBarcodeClientCS.aspx", "<img src='http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx?")]
		public void MultipleBarcodePagesShowTwenty(string page, string barcode)
		{
			// Each page must repeat its per-barcode markup exactly twenty times.
			Assert.Equal(20, Regex.Matches(Site.Get(page), Regex.Escape(barcode)).Count);
		}
	}
}
