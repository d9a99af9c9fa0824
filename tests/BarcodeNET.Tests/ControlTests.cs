/*
 * Tests the HTML, image and Windows controls through their public members. The web controls are
 * rendered to strings and checked for styles, encoded texts and silent-mode output, and the
 * Windows control is painted into a bitmap and read back. The exception-type tests check both
 * outcomes for the same bad input.
 */
using System;
using System.Drawing;
using System.IO;
using System.Web;
using System.Web.UI;
using ValviNex;
using ValviNex.BarcodeNETException;
using Xunit;

namespace BarcodeNET.Tests
{
	public class ControlTests
	{
		/// <summary>
		/// Renders the control's HTML markup into a string so the tests can search it.
		/// </summary>
		static string Render(Control control)
		{
			StringWriter text = new StringWriter();
			control.RenderControl(new HtmlTextWriter(text));
			return text.ToString();
		}

		[Fact]
		public void HtmlControlDrawsBarsAndTextsAsHtml()
		{
			BarcodeNETHtml html = new BarcodeNETHtml();
			html.BarcodeType = BARCODE_TYPE.EAN13;
			html.BarcodeText = "123456789012";
			html.SupplementalText = "12345";
			html.CustomText = "<Price>";
			html.BarcodeColor = Color.Blue;
			html.TextColor = Color.Red;
			html.ShowBorder = true;
			string output = Render(html);
			Assert.StartsWith("<div>", output);
			Assert.Contains("background:#0000ff", output);
			Assert.Contains("color:#ff0000", output);
			Assert.Contains("1px solid #0000ff", output);
			// The EAN13 check digit 8 is expected in the printed text.
			Assert.Contains("1234567890128", output);
			Assert.Contains(">12345<", output);
			// CustomText must come out HTML-encoded.
			Assert.Contains("&lt;Price&gt;", output);

			html.SilentMode = true;
			Assert.Equal("<div>\n\n</div>", Render(html).Replace("\r", ""));
		}

		[Fact]
		public void HtmlControlThrowsOrShowsTheReason()
		{
			BarcodeNETHtml html = new BarcodeNETHtml();
			html.BarcodeType = BARCODE_TYPE.UPCA;
			html.BarcodeText = "ABC";
			// The test expects a throw before ExceptionType has been set.
			Assert.Throws<SymbologyException>(() => Render(html));
			html.ExceptionType = EXCEPTION_TYPE.NO_EXCEPTION;
			string output = Render(html);
			Assert.Contains("UPCA needs 11 digits", output);
			// With NO_EXCEPTION the reason is shown and no bar spans are written.
			Assert.DoesNotContain("<span", output);
		}

		[Fact]
		public void ImageControlWritesAnImgWithItsQueryString()
		{
			BarcodeNETImage image = new BarcodeNETImage();
			image.ImageServerURL = "http://localhost:8080/App/ImageServer.aspx";
			image.BarcodeText = "A&B";
			image.CustomText = "it's";
			image.RotateAngle = ROTATE_ANGLE.ROTATE_180_DEG;
			string output = Render(image);
			// Values are URL-encoded, so & becomes %26, and the separators between parameters are
			// written as &amp;.
			Assert.Contains("<img src='http://localhost:8080/App/ImageServer.aspx?BarcodeColor=Black&amp;BarcodeText=A%26B&amp;BarcodeType=CODE128&amp;BarHeight=60&amp;", output);
			// Either a URL-encoded or an entity-escaped apostrophe is accepted.
			Assert.Matches("<img src='[^']*&amp;CustomText=it(%27|&#39;)s&amp;[^']*'>", output);
			Assert.Contains("&amp;RotateAngle=ROTATE_180_DEG&amp;SilentMode=False&amp;BarWidth=1&amp;", output);
			Assert.EndsWith("&amp;SupplementalTextStyle=WITHOUT_TEXT'>", output.TrimEnd().Replace("\r", "").Replace("\n</div>", ""));

			image.SilentMode = true;
			Assert.DoesNotContain("<img", Render(image));
		}

		[Fact]
		public void ImageControlChecksTheServerUrlOnlyWhenThrowing()
		{
			BarcodeNETImage image = new BarcodeNETImage();
			image.ImageServerURL = "not a url";
			// An invalid URL is written unchanged by default; only THROW_EXCEPTION makes rendering
			// throw.
			Assert.Contains("<img src='not a url?", Render(image));
			image.ExceptionType = EXCEPTION_TYPE.THROW_EXCEPTION;
			Assert.Throws<SymbologyException>(() => Render(image));
		}

		[Fact]
		public void ImageControlSavesLocally()
		{
			BarcodeNETImage image = new BarcodeNETImage();
			string file = Path.GetTempFileName();
			image.SaveToFile(file, FILE_FORMAT.BMP);
			Assert.Equal("BarcodeNET", Read.Text(new Bitmap(file)));
			File.Delete(file);
		}

		[Fact]
		public void WindowsControlPaintsAndSaves()
		{
			BarcodeNETWindows control = new BarcodeNETWindows();
			control.BarcodeType = BARCODE_TYPE.CODE39;
			control.BarcodeText = control.GetDefaultBarcodeText(BARCODE_TYPE.CODE39);
			control.Size = new Size(400, 200);
			Bitmap painted = new Bitmap(400, 200);
			control.DrawToBitmap(painted, new Rectangle(0, 0, 400, 200));
			// BARCODENET has an index sum of 177, and 177 % 43 = 5, so check character 5 is
			// expected at the end.
			Assert.Equal("BARCODENET5", Read.Text(painted));
			// Painting resizes the control to the bitmap, replacing the 400×200 size set above.
			Assert.Equal(control.GetBarcodeBitmap().Size, control.Size);

			string file = Path.GetTempFileName();
			control.SaveToFile(file);
			// A leading 'G' starts a GIF header, which is expected from the default file format.
			Assert.Equal((byte)'G', File.ReadAllBytes(file)[0]);
			File.Delete(file);

			control.SilentMode = true;
			painted = new Bitmap(400, 200);
			control.DrawToBitmap(painted, new Rectangle(0, 0, 400, 200));
			// In silent mode nothing is painted, so nothing reads back.
			Assert.Null(Read.Text(painted));
		}
	}
}
