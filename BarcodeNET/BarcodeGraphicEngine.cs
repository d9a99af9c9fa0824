/*
 * Turns the barcode properties into modules, then into a bitmap, encoded image bytes or an HTML
 * table. Encode checks the text for its type, adds check characters, builds the optional EAN/UPC
 * add-on bits and asks ZXing for the main matrix with no margin. Each drawing method calls Encode
 * afresh, so a property changed between calls shows in the next output. Measure works out quiet
 * zones, text rows and the add-on position, and both the bitmap and HTML paths use it. When
 * encoding fails, Encode either throws SymbologyException or keeps the reason in Symbol.Error, and
 * the output then shows that text instead of bars.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Text;
using ValviNex.BarcodeNETException;
using ZXing;
using ZXing.Common;

namespace ValviNex.Barcode.Graphic
{
	/// <summary>
	/// Draws one barcode from its properties: the bars come from ZXing.Net's writers, the EAN/UPC
	/// add-on, the texts, colours, border, rotation and file formats are drawn here.
	/// </summary>
	public class BarcodeGraphicEngine
	{
		/// <summary>
		/// Order matters because a character's index is its value in the modulo-43 check sum in
		/// Encode. For example, "A1" gives 10 + 1 = 11, so 'B' is appended.
		/// </summary>
		private const string Code39Alphabet = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%";
		/// <summary>
		/// Seven-module patterns indexed by digit value, used only by EncodeAddOn, which picks
		/// LCodes or GCodes for each digit by parity.
		/// </summary>
		private static readonly string[] LCodes = { "0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011" };
		private static readonly string[] GCodes = { "0100111", "0110011", "0011011", "0100001", "0011101", "0111001", "0000101", "0010001", "0001001", "0010111" };
		// Parity of the five add-on digits by checksum, a set bit (from the left) meaning G.
		private static readonly int[] Ean5Parity = { 0x18, 0x14, 0x12, 0x11, 0x0C, 0x06, 0x03, 0x0A, 0x09, 0x05 };

		public BARCODE_TYPE BarcodeType { get; set; }
		public string BarcodeText { get; set; } = "";
		public string SupplementalText { get; set; } = "";
		/// <summary>
		/// Read only when an add-on is drawn. BELOW_CENTER adds a text row even with
		/// ShowBarcodeText off, Shrink puts the add-on digits above shortened add-on bars, and
		/// WITHOUT_TEXT draws no add-on digits.
		/// </summary>
		public SUPPLEMENTAL_TEXT_STYLE SupplementalTextStyle { get; set; }
		public string CustomText { get; set; } = "";
		public Color BarcodeColor { get; set; } = Color.Black;
		public Color TextColor { get; set; } = Color.Black;
		/// <summary>
		/// Its Height sets the height of every text row in Measure, and its name and point size go
		/// into the HTML style.
		/// </summary>
		public Font TextFont { get; set; } = new Font("Arial", 8);
		public int BarHeight { get; set; } = 60;
		/// <summary>
		/// Values below 1 are treated as 1 wherever the engine scales modules.
		/// </summary>
		public int BarWidth { get; set; } = 1;
		public bool ShowBorder { get; set; }
		public bool ShowBarcodeText { get; set; } = true;
		/// <summary>
		/// For CODE39 this adds the check character to both the bars and the printed text. For
		/// EAN13 and UPCA the check digit is always in the bars, and this only decides whether it
		/// is printed.
		/// </summary>
		public bool IncludeChecksumDigit { get; set; } = true;
		public ROTATE_ANGLE RotateAngle { get; set; }
		public FILE_FORMAT FileFormat { get; set; }
		/// <summary>
		/// THROW_EXCEPTION makes Encode throw SymbologyException; any other value draws the failure
		/// text in place of the barcode.
		/// </summary>
		public EXCEPTION_TYPE ExceptionType { get; set; }
		/// <summary>Gap between the main symbol and the add-on, in bar widths.</summary>
		public int SupplementalTextSeparationDistance { get; set; } = 9;

		/// <summary>
		/// The sample texts pass Encode. The EAN13 and UPCA ones have 12 and 11 digits, so Encode
		/// appends the check digit, and the CODE39 one uses only characters from Code39Alphabet.
		/// </summary>
		public string GetDefaultBarcodeText()
		{
			switch (BarcodeType)
			{
				case BARCODE_TYPE.CODE39: return "BARCODENET";
				case BARCODE_TYPE.EAN13: return "123456789012";
				case BARCODE_TYPE.UPCA: return "12345678901";
				default: return "BarcodeNET";
			}
		}

		/// <summary>
		/// Only EAN13 and UPCA take an add-on. Other types get an empty string, and Encode draws no
		/// add-on for it.
		/// </summary>
		public string GetDefaultSupplementalText()
		{
			return HasAddOnType ? "12345" : "";
		}

		private bool HasAddOnType
		{
			get { return BarcodeType == BARCODE_TYPE.EAN13 || BarcodeType == BARCODE_TYPE.UPCA; }
		}

		#region Symbol

		/// <summary>
		/// The modules of the barcode, worked out once per drawing. Error holds the reason when
		/// the text cannot be encoded.
		/// </summary>
		private class Symbol
		{
			/// <summary>
			/// ZXing module grid, indexed as [x, row]; it stays null when Error is set, because it
			/// is assigned last in Encode.
			/// </summary>
			public BitMatrix Main;
			/// <summary>
			/// Add-on bits from left to right, true meaning a bar; null when there is no add-on.
			/// </summary>
			public bool[] AddOn;
			/// <summary>
			/// The text printed under the bars, which can differ from the encoded text by the check
			/// digit.
			/// </summary>
			public string Text = "";
			public string AddOnText = "";
			public string Error;
		}

		/// <summary>
		/// Checks and normalises BarcodeText for the chosen type, then encodes it. Any exception
		/// inside, whether from these checks or from ZXing, is caught once below, so the returned
		/// symbol has either Main or Error set.
		/// </summary>
		private Symbol Encode()
		{
			Symbol s = new Symbol();
			// Null is treated as empty, and empty text is refused just below.
			string text = BarcodeText ?? "";
			try
			{
				if (text.Length == 0)
					throw new ArgumentException("The barcode text is empty");
				// Types not named in the switch, such as CODE128, fall back to Code 128.
				BarcodeFormat format = BarcodeFormat.CODE_128;
				s.Text = text;
				switch (BarcodeType)
				{
					case BARCODE_TYPE.CODE39:
						format = BarcodeFormat.CODE_39;
						int sum = 0;
						foreach (char c in text)
						{
							if (Code39Alphabet.IndexOf(c) < 0)
								throw new ArgumentException("CODE39 cannot encode the character '" + c + "'");
							// Worked example: "B123456" sums to 11 + 1 + 2 + 3 + 4 + 5 + 6 = 32,
							// and 32 % 43 = 32 selects 'W'.
							sum += Code39Alphabet.IndexOf(c);
						}
						if (IncludeChecksumDigit)
							s.Text = text = text + Code39Alphabet[sum % 43];
						break;
					case BARCODE_TYPE.EAN13:
					case BARCODE_TYPE.UPCA:
						format = BarcodeType == BARCODE_TYPE.EAN13 ? BarcodeFormat.EAN_13 : BarcodeFormat.UPC_A;
						// This is the length without the check digit; a text one digit longer is
						// taken to carry its own check digit.
						int dataLength = BarcodeType == BARCODE_TYPE.EAN13 ? 12 : 11;
						if ((text.Length != dataLength && text.Length != dataLength + 1) || !IsDigits(text))
							throw new ArgumentException(BarcodeType + " needs " + dataLength + " digits, or " + (dataLength + 1) + " with the check digit");
						string data = text.Substring(0, dataLength);
						// The check digit is always recomputed, and a supplied one is only
						// compared against it.
						string full = data + CheckDigit(data);
						if (text.Length > dataLength && text != full)
							throw new ArgumentException("The check digit of " + text + " should be " + full[dataLength]);
						// ZXing always receives all 13 or 12 digits; IncludeChecksumDigit only
						// changes the printed text.
						text = full;
						s.Text = IncludeChecksumDigit ? full : data;
						string addOn = SupplementalText ?? "";
						if (addOn.Length > 0)
						{
							// EncodeAddOn handles only 2 and 5 digit add-ons.
							if ((addOn.Length != 2 && addOn.Length != 5) || !IsDigits(addOn))
								throw new ArgumentException("The supplemental text needs 2 or 5 digits");
							s.AddOn = EncodeAddOn(addOn);
							s.AddOnText = addOn;
						}
						break;
					case BARCODE_TYPE.PDF_417:
						format = BarcodeFormat.PDF_417;
						break;
				}
				Dictionary<EncodeHintType, object> hints = new Dictionary<EncodeHintType, object>();
				// ZXing adds no margin here; Measure supplies the quiet zones instead, 10 bar
				// widths on each side.
				hints[EncodeHintType.MARGIN] = 0;
				// A width and height of zero leave the matrix size to the writer; drawing then
				// scales each module by BarWidth.
				s.Main = new MultiFormatWriter().encode(text, format, 0, 0, hints);
			}
			catch (Exception ex)
			{
				// Only the message is kept; the inner exception's type is not carried over.
				if (ExceptionType == EXCEPTION_TYPE.THROW_EXCEPTION)
					throw new SymbologyException(ex.Message);
				// Main stays null on this path, so callers must test Error before calling Measure
				// or drawing.
				s.Error = ex.Message;
			}
			return s;
		}

		private static bool IsDigits(string text)
		{
			foreach (char c in text)
				if (c < '0' || c > '9')
					return false;
			return true;
		}

		/// <summary>
		/// Weights 3 and 1 alternate, starting from the rightmost data digit. For "123456789012"
		/// the weighted sum is 92, 92 % 10 = 2, and (10 - 2) % 10 = 8, giving 1234567890128. The
		/// outer % 10 turns a sum ending in 0 into a check digit of 0 rather than 10.
		/// </summary>
		private static char CheckDigit(string data)
		{
			int sum = 0;
			for (int i = 0; i < data.Length; i++)
				sum += (data[data.Length - 1 - i] - '0') * (i % 2 == 0 ? 3 : 1);
			return (char)('0' + (10 - sum % 10) % 10);
		}

		/// <summary>
		/// The 2- or 5-digit add-on: start 1011, each digit in L or G code, 01 between digits.
		/// </summary>
		private static bool[] EncodeAddOn(string digits)
		{
			// With two digits, the value modulo 4 is the parity: "42" gives 2, so the first digit
			// is G and the second L. With five digits, weights 3 and 9 alternate from the left and
			// the sum's last digit indexes Ean5Parity: "12345" sums to 81 and uses entry 1.
			int parity;
			if (digits.Length == 2)
				parity = int.Parse(digits) % 4;
			else
			{
				int sum = 0;
				for (int i = 0; i < 5; i++)
					sum += (digits[i] - '0') * (i % 2 == 0 ? 3 : 9);
				parity = Ean5Parity[sum % 10];
			}
			StringBuilder bits = new StringBuilder("1011");
			for (int i = 0; i < digits.Length; i++)
			{
				if (i > 0)
					bits.Append("01");
				// Bit (length - 1 - i) of parity belongs to digit i, so the highest bit used is
				// the first digit's.
				bool g = (parity & (1 << (digits.Length - 1 - i))) != 0;
				bits.Append((g ? GCodes : LCodes)[digits[i] - '0']);
			}
			// The length is 4 + 7n + 2(n - 1): 20 bits for two digits and 47 for five.
			bool[] result = new bool[bits.Length];
			for (int i = 0; i < bits.Length; i++)
				result[i] = bits[i] == '1';
			return result;
		}

		#endregion

		#region Bitmap

		/// <summary>
		/// Pixel positions and sizes for one drawing, all taken before rotation.
		/// </summary>
		private class Layout
		{
			public int Width, Height, Left, CustomTop, BarsTop, BarsHeight, TextTop, AddOnLeft, AddOnBarsTop, AddOnTextTop, TextHeight;
		}

		/// <summary>
		/// From the top, it stacks padding, the custom text row, the bars, the text row and padding
		/// again. Across, it places a 10 bar-width quiet zone, the main symbol, the gap and add-on,
		/// and another 10. With BarWidth 1, no border or custom text and a 95-module symbol, Left
		/// is 10, BarsTop is 2 and Width is 115.
		/// </summary>
		private Layout Measure(Symbol s)
		{
			int bw = Math.Max(1, BarWidth);
			Layout l = new Layout();
			l.TextHeight = TextFont.Height;
			// The extra pixel leaves room for the one-pixel border drawn at the end.
			int pad = 2 + (ShowBorder ? 1 : 0);
			l.Left = 10 * bw;
			l.CustomTop = pad;
			l.BarsTop = pad + (string.IsNullOrEmpty(CustomText) ? 0 : l.TextHeight);
			// Bars get at least one pixel per module row, so a tall 2D symbol can grow past
			// BarHeight.
			l.BarsHeight = Math.Max(Math.Max(1, BarHeight), s.Main.Height * bw);
			l.TextTop = l.BarsTop + l.BarsHeight;
			int right = l.Left + s.Main.Width * bw;
			bool textBelow = ShowBarcodeText;
			l.AddOnBarsTop = l.BarsTop;
			if (s.AddOn != null)
			{
				l.AddOnLeft = right + SupplementalTextSeparationDistance * bw;
				right = l.AddOnLeft + s.AddOn.Length * bw;
				if (SupplementalTextStyle == SUPPLEMENTAL_TEXT_STYLE.BELOW_CENTER)
				{
					textBelow = true;
					l.AddOnTextTop = l.TextTop;
				}
				else if (SupplementalTextStyle == SUPPLEMENTAL_TEXT_STYLE.Shrink)
				{
					l.AddOnTextTop = l.BarsTop;
					// Shrink moves the add-on bars down by one text height so its digits sit above
					// them; their bottoms still line up with the main bars.
					l.AddOnBarsTop = l.BarsTop + l.TextHeight;
				}
			}
			l.Width = right + 10 * bw;
			// The text row counts only when the main text or the add-on digits go below the bars.
			l.Height = l.TextTop + (textBelow ? l.TextHeight : 0) + pad;
			return l;
		}

		/// <summary>
		/// Encodes afresh, then draws either the failure text or the symbol. The border and
		/// rotation are applied last in both cases, so the border turns with the image.
		/// </summary>
		public Bitmap GetBarcodeBitmap()
		{
			Symbol s = Encode();
			Bitmap bmp;
			if (s.Error != null)
			{
				Size size = MeasureText(s.Error);
				// Leaves 4 pixels of margin on each side of the measured message.
				bmp = new Bitmap(size.Width + 8, size.Height + 8);
				using (Graphics g = Graphics.FromImage(bmp))
				{
					g.Clear(Color.White);
					using (Brush brush = new SolidBrush(TextColor))
						g.DrawString(s.Error, TextFont, brush, 4, 4);
				}
			}
			else
			{
				Layout l = Measure(s);
				int bw = Math.Max(1, BarWidth);
				bmp = new Bitmap(l.Width, l.Height);
				using (Graphics g = Graphics.FromImage(bmp))
				using (Brush bars = new SolidBrush(BarcodeColor))
				using (Brush text = new SolidBrush(TextColor))
				{
					g.Clear(Color.White);
					for (int row = 0; row < s.Main.Height; row++)
					{
						// Row edges come from integer scaling, so the rows fill BarsHeight
						// exactly. For example, 60 pixels over 7 rows gives edges at 0, 8, 17, 25,
						// 34, 42, 51 and 60.
						int top = l.BarsHeight * row / s.Main.Height;
						int height = l.BarsHeight * (row + 1) / s.Main.Height - top;
						for (int x = 0; x < s.Main.Width; x++)
							if (s.Main[x, row])
								g.FillRectangle(bars, l.Left + x * bw, l.BarsTop + top, bw, height);
					}
					StringFormat center = new StringFormat();
					center.Alignment = StringAlignment.Center;
					if (!string.IsNullOrEmpty(CustomText))
						g.DrawString(CustomText, TextFont, text, new RectangleF(0, l.CustomTop, l.Width, l.TextHeight), center);
					if (ShowBarcodeText)
						g.DrawString(s.Text, TextFont, text, new RectangleF(l.Left, l.TextTop, s.Main.Width * bw, l.TextHeight), center);
					if (s.AddOn != null)
					{
						for (int x = 0; x < s.AddOn.Length; x++)
							if (s.AddOn[x])
								g.FillRectangle(bars, l.AddOnLeft + x * bw, l.AddOnBarsTop, bw, l.BarsTop + l.BarsHeight - l.AddOnBarsTop);
						if (SupplementalTextStyle != SUPPLEMENTAL_TEXT_STYLE.WITHOUT_TEXT)
							g.DrawString(s.AddOnText, TextFont, text, new RectangleF(l.AddOnLeft - 10 * bw, l.AddOnTextTop, s.AddOn.Length * bw + 20 * bw, l.TextHeight), center);
					}
				}
			}
			// Drawn in BarcodeColor on the outermost pixels, inside the padding that Measure
			// reserved.
			if (ShowBorder)
				using (Graphics g = Graphics.FromImage(bmp))
				using (Pen pen = new Pen(BarcodeColor))
					g.DrawRectangle(pen, 0, 0, bmp.Width - 1, bmp.Height - 1);
			// Rotation comes last, so 90 and 270 degrees swap Width and Height; an unmatched angle
			// leaves the image as drawn.
			bmp.RotateFlip(RotateAngle == ROTATE_ANGLE.ROTATE_90_DEG ? RotateFlipType.Rotate90FlipNone
				: RotateAngle == ROTATE_ANGLE.ROTATE_180_DEG ? RotateFlipType.Rotate180FlipNone
				: RotateAngle == ROTATE_ANGLE.ROTATE_270_DEG ? RotateFlipType.Rotate270FlipNone
				: RotateFlipType.RotateNoneFlipNone);
			return bmp;
		}

		private Size MeasureText(string message)
		{
			// A 1×1 bitmap exists only to supply a Graphics to measure with; the result is rounded
			// up.
			using (Bitmap probe = new Bitmap(1, 1))
			using (Graphics g = Graphics.FromImage(probe))
				return Size.Ceiling(g.MeasureString(message, TextFont));
		}

		public Bitmap GetBarcodeBitmap(float dpiX, float dpiY)
		{
			Bitmap bmp = GetBarcodeBitmap();
			// Only the stored resolution changes; the pixel size stays the same.
			bmp.SetResolution(dpiX, dpiY);
			return bmp;
		}

		public byte[] GetBarcodeBitmap(FILE_FORMAT fileFormat)
		{
			return ToBytes(GetBarcodeBitmap(), fileFormat);
		}

		public byte[] GetBarcodeBitmap(float dpiX, float dpiY, FILE_FORMAT fileFormat)
		{
			return ToBytes(GetBarcodeBitmap(dpiX, dpiY), fileFormat);
		}

		/// <summary>
		/// Any format other than BMP, JPG or PNG is saved as GIF. The bitmap is disposed here, so
		/// callers must not pass one they still use.
		/// </summary>
		private static byte[] ToBytes(Bitmap bmp, FILE_FORMAT fileFormat)
		{
			ImageFormat format = fileFormat == FILE_FORMAT.BMP ? ImageFormat.Bmp
				: fileFormat == FILE_FORMAT.JPG ? ImageFormat.Jpeg
				: fileFormat == FILE_FORMAT.PNG ? ImageFormat.Png
				: ImageFormat.Gif;
			using (bmp)
			using (MemoryStream stream = new MemoryStream())
			{
				bmp.Save(stream, format);
				return stream.ToArray();
			}
		}

		public void SaveToFile(string fileName, FILE_FORMAT fileFormat)
		{
			byte[] bytes = GetBarcodeBitmap(fileFormat);
			// FileMode.Create replaces any existing file.
			using (FileStream stream = new FileStream(fileName, FileMode.Create))
				stream.Write(bytes, 0, bytes.Length);
		}

		/// <summary>
		/// Writes the image, in FileFormat, to the stream.
		/// </summary>
		public void DrawBarcode(Stream stream)
		{
			// Uses the FileFormat property rather than an argument; the stream stays open and
			// belongs to the caller.
			byte[] bytes = GetBarcodeBitmap(FileFormat);
			stream.Write(bytes, 0, bytes.Length);
		}

		#endregion

		#region Html

		/// <summary>
		/// The same barcode as HTML: runs of modules as coloured blocks, the texts in TextColor and
		/// TextFont, the border round it.
		/// </summary>
		public string DrawBarcodeHtml()
		{
			Symbol s = Encode();
			string font = "color:" + Hex(TextColor) + ";font-family:'" + TextFont.Name + "';font-size:" + TextFont.SizeInPoints + "pt;text-align:center;white-space:nowrap";
			StringBuilder html = new StringBuilder();
			html.Append("<table cellspacing='0' cellpadding='4' style='background:#ffffff;border:" + (ShowBorder ? 1 : 0) + "px solid " + Hex(BarcodeColor) + "'>");
			// Failure text is HTML-encoded into a single cell of the bordered table, and no bars
			// are written.
			if (s.Error != null)
				return html.Append("<tr><td style=\"" + font + "\">" + HtmlEncode(s.Error) + "</td></tr></table>").ToString();
			int bw = Math.Max(1, BarWidth);
			// Only the bar height comes from Measure; the table handles its own horizontal layout.
			int barsHeight = Measure(s).BarsHeight;
			bool addOnBelow = s.AddOn != null && SupplementalTextStyle == SUPPLEMENTAL_TEXT_STYLE.BELOW_CENTER;
			bool addOnAbove = s.AddOn != null && SupplementalTextStyle == SUPPLEMENTAL_TEXT_STYLE.Shrink;
			if (!string.IsNullOrEmpty(CustomText))
				html.Append("<tr><td colspan='2' style=\"" + font + "\">" + HtmlEncode(CustomText) + "</td></tr>");
			html.Append("<tr><td style='vertical-align:bottom'>");
			// Each module row becomes one div of run-length spans, with row heights split as in
			// GetBarcodeBitmap so that they add up to barsHeight.
			for (int y = 0; y < s.Main.Height; y++)
			{
				bool[] row = new bool[s.Main.Width];
				for (int x = 0; x < row.Length; x++)
					row[x] = s.Main[x, y];
				int height = barsHeight * (y + 1) / s.Main.Height - barsHeight * y / s.Main.Height;
				AppendBars(html, row, bw, height);
			}
			html.Append("</td>");
			if (s.AddOn != null)
			{
				html.Append("<td style='vertical-align:bottom;padding-left:" + (4 + SupplementalTextSeparationDistance * bw) + "px'>");
				if (addOnAbove)
					html.Append("<div style=\"" + font + "\">" + s.AddOnText + "</div>");
				// In Shrink style the add-on bars lose one font height, with a floor of 1 pixel,
				// to leave room for the digits above them.
				AppendBars(html, s.AddOn, bw, addOnAbove ? Math.Max(1, barsHeight - TextFont.Height) : barsHeight);
				html.Append("</td>");
			}
			html.Append("</tr>");
			// The text row appears when the main text is shown or the add-on digits go below. An
			// add-on adds a second cell, which stays empty unless its digits are placed below.
			if (ShowBarcodeText || addOnBelow)
				html.Append("<tr><td style=\"" + font + "\">" + (ShowBarcodeText ? HtmlEncode(s.Text) : "") + "</td>"
					+ (s.AddOn != null ? "<td style=\"" + font + "\">" + (addOnBelow ? s.AddOnText : "") + "</td>" : "") + "</tr>");
			return html.Append("</table>").ToString();
		}

		private void AppendBars(StringBuilder html, bool[] modules, int bw, int height)
		{
			// A font size and line height of 0 stop whitespace from opening gaps between the
			// inline-block spans.
			html.Append("<div style='height:" + height + "px;white-space:nowrap;font-size:0;line-height:0'>");
			for (int x = 0; x < modules.Length;)
			{
				// Equal neighbouring modules merge into one span. For example, modules 1,1,0,1 at
				// BarWidth 2 give spans 4, 2 and 2 pixels wide.
				int run = 1;
				while (x + run < modules.Length && modules[x + run] == modules[x])
					run++;
				html.Append("<span style='display:inline-block;width:" + (run * bw) + "px;height:" + height + "px;background:" + (modules[x] ? Hex(BarcodeColor) : "#ffffff") + "'></span>");
				x += run;
			}
			html.Append("</div>");
		}

		private static string Hex(Color color)
		{
			// The alpha byte is masked off and six lower-case hex digits are kept, so Color.Blue
			// gives #0000ff.
			return "#" + (color.ToArgb() & 0xFFFFFF).ToString("x6");
		}

		private static string HtmlEncode(string text)
		{
			return System.Net.WebUtility.HtmlEncode(text);
		}

		#endregion
	}
}
