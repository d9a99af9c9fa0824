/*
 * A Windows Forms control that keeps its own copy of each barcode setting and repaints whenever
 * one changes. For every paint, save or default-text request it builds a fresh
 * BarcodeGraphicEngine and copies those fields into it. The engine does all encoding and drawing;
 * the control only passes settings across and resizes itself to the bitmap it paints. There is no
 * field for SupplementalTextSeparationDistance, so the engine's default gap is always used.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ValviNex.Barcode.Graphic;

/// <summary>
/// An empty type outside any namespace, which ToolboxBitmap uses to find the assembly holding the
/// toolbox icon resource.
/// </summary>
internal class resfinder
{
}

namespace ValviNex
{
	/// <summary>
	/// Windows Forms control that paints the barcode built from its properties. Every property
	/// change repaints it.
	/// </summary>
	[ToolboxBitmap(typeof(resfinder), "BarcodeNETWindows.BarcodeNETWindows.bmp"), DefaultProperty("BarcodeText")]
	public class BarcodeNETWindows : Control
	{
		/// <summary>
		/// These defaults match the engine's, except barcodeText, which starts as "BarcodeNET"
		/// rather than empty.
		/// </summary>
		private Color barcodeColor = Color.Black;
		private string barcodeText = "BarcodeNET";
		private BARCODE_TYPE barcodeType;
		private int barHeight = 60;
		private int barWidth = 1;
		private string customText = "";
		private EXCEPTION_TYPE exceptionType;
		private FILE_FORMAT fileFormat;
		private bool includeChecksumDigit = true;
		private ROTATE_ANGLE rotateAngle;
		private bool showBarcodeText = true;
		private bool showBorder;
		/// <summary>
		/// When true, OnPaint draws nothing and leaves the size unchanged; SaveToFile does not
		/// check it.
		/// </summary>
		private bool silentMode;
		private string supplementalText = "";
		private SUPPLEMENTAL_TEXT_STYLE supplementalTextStyle;
		private Color textColor = Color.Black;
		private Font textFont = new Font("Arial", 8);

		[Category("BarcodeNET_Layout"), Description("Barcode Color")]
		public Color BarcodeColor { get { return barcodeColor; } set { barcodeColor = value; Invalidate(); } }

		[Category("BarcodeNET_Core"), Description("The barcode encode")]
		public string BarcodeText { get { return barcodeText; } set { barcodeText = value; Invalidate(); } }

		[Category("BarcodeNET_Core"), Description("Barcode Type")]
		public BARCODE_TYPE BarcodeType { get { return barcodeType; } set { barcodeType = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("The output image hieght")]
		public int BarHeight { get { return barHeight; } set { barHeight = value; Invalidate(); } }

		/// <summary>
		/// Values below 1 are stored as 1, so the engine never receives them.
		/// </summary>
		[Category("BarcodeNET_Layout"), Description("The width in point of bar")]
		public int BarWidth { get { return barWidth; } set { barWidth = value < 1 ? 1 : value; Invalidate(); } }

		[Category("BarcodeNET_Core"), Description("User defind text")]
		public string CustomText { get { return customText; } set { customText = value; Invalidate(); } }

		[Category("BarcodeNET_Core"), Description("How to handle exception")]
		public EXCEPTION_TYPE ExceptionType { get { return exceptionType; } set { exceptionType = value; Invalidate(); } }

		/// <summary>
		/// No repaint here: painting never uses the file format, which only serves as the default
		/// for SaveToFile(string).
		/// </summary>
		[Category("BarcodeNET_Layout"), Description("File format")]
		public FILE_FORMAT FileFormat { get { return fileFormat; } set { fileFormat = value; } }

		[Category("BarcodeNET_Core"), Description("Checksum Digit")]
		public bool IncludeChecksumDigit { get { return includeChecksumDigit; } set { includeChecksumDigit = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("The angle to rotate")]
		public ROTATE_ANGLE RotateAngle { get { return rotateAngle; } set { rotateAngle = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("Show text in button")]
		public bool ShowBarcodeText { get { return showBarcodeText; } set { showBarcodeText = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("Show border in outbound")]
		public bool ShowBorder { get { return showBorder; } set { showBorder = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("Hide BarcodeNET")]
		public bool SilentMode { get { return silentMode; } set { silentMode = value; Invalidate(); } }

		[Category("BarcodeNET_Core"), Description("The supplemental barcode encode")]
		public string SupplementalText { get { return supplementalText; } set { supplementalText = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("Supplemental Text")]
		public SUPPLEMENTAL_TEXT_STYLE SupplementalTextStyle { get { return supplementalTextStyle; } set { supplementalTextStyle = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("The output text color")]
		public Color TextColor { get { return textColor; } set { textColor = value; Invalidate(); } }

		[Category("BarcodeNET_Layout"), Description("Text Font Size and style")]
		public Font TextFont { get { return textFont; } set { textFont = value; Invalidate(); } }

		/// <summary>
		/// Creates a new engine on each call and copies every field into it, so nothing carries
		/// over between calls. The barcodeType argument replaces the field, which lets the
		/// GetDefault methods ask about another type.
		/// </summary>
		private BarcodeGraphicEngine GetBarcodeEngine(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine engine = new BarcodeEngine().GetBarcodeGraphicEngine(barcodeType);
			engine.BarcodeType = barcodeType;
			engine.BarcodeColor = barcodeColor;
			engine.BarHeight = barHeight;
			engine.TextColor = textColor;
			engine.ShowBorder = showBorder;
			engine.ShowBarcodeText = showBarcodeText;
			engine.CustomText = customText;
			engine.BarcodeText = barcodeText;
			engine.TextFont = textFont;
			engine.IncludeChecksumDigit = includeChecksumDigit;
			engine.RotateAngle = rotateAngle;
			engine.FileFormat = fileFormat;
			engine.BarWidth = barWidth;
			engine.ExceptionType = exceptionType;
			engine.SupplementalText = supplementalText;
			engine.SupplementalTextStyle = supplementalTextStyle;
			return engine;
		}

		public Bitmap GetBarcodeBitmap()
		{
			return GetBarcodeEngine(barcodeType).GetBarcodeBitmap();
		}

		public void SaveToFile(string fileName)
		{
			SaveToFile(fileName, fileFormat);
		}

		public void SaveToFile(string fileName, FILE_FORMAT fileFormat)
		{
			GetBarcodeEngine(barcodeType).SaveToFile(fileName, fileFormat);
		}

		/// <summary>
		/// Answers for the given type, not the control's current one; the other copied settings do
		/// not change the result.
		/// </summary>
		public string GetDefaultBarcodeText(BARCODE_TYPE barcodeType)
		{
			return GetBarcodeEngine(barcodeType).GetDefaultBarcodeText();
		}

		public string GetDefaultSupplementalText(BARCODE_TYPE barcodeType)
		{
			return GetBarcodeEngine(barcodeType).GetDefaultSupplementalText();
		}

		/// <summary>
		/// Paints the barcode at the top left and sizes the control to it; in silent mode nothing
		/// is painted.
		/// </summary>
		protected override void OnPaint(PaintEventArgs e)
		{
			// base.OnPaint still runs in silent mode, so the Paint event is raised either way.
			base.OnPaint(e);
			if (silentMode)
				return;
			// A new bitmap is encoded and then disposed on each paint.
			using (Bitmap bitmap = GetBarcodeBitmap())
			{
				// The control takes the bitmap's size, so a 90 or 270 degree rotation swaps its
				// width and height.
				Size = bitmap.Size;
				e.Graphics.DrawImage(bitmap, 0, 0, bitmap.Width, bitmap.Height);
			}
		}
	}
}
