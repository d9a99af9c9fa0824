/*
 * An ASP.NET server control that holds barcode settings and, during PreRender, writes the rendered
 * barcode image straight into the page's HTTP response with a matching content type. Every output
 * path (response, file, bitmap, byte array) first calls GetBarcodeEngine, which asks BarcodeEngine
 * for a graphic engine suited to the barcode type and copies the control's current settings onto
 * it. The nested designer saves a preview to a temporary file and shows it in an img tag at design
 * time. When BarcodeType changes in the designer, it resets the barcode and supplemental texts to
 * that type's defaults.
 */
using System;
using System.IO;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.Design;
using ValviNex.Barcode.Graphic;

/// <summary>
/// Serves only as the anchor type for the ToolboxBitmap attribute below, which looks up the named
/// bitmap resource through this type.
/// </summary>
internal class resfinder
{
	public resfinder()
	{
	}
}

namespace ValviNex 
{
	[ToolboxBitmap(typeof(global::resfinder),"BarcodeNETWeb.BarcodeNETWeb.bmp")]
	[Designer(typeof(BarcodeNETWeb.BarcodeNETWebDesigner))]
	[DefaultProperty("BarcodeText"), DefaultEvent("BARCODE_TYPEChanged")]
	public class BarcodeNETWeb : System.Web.UI.Control
	{
		private EXCEPTION_TYPE exceptionType = EXCEPTION_TYPE.NO_EXCEPTION;
		private System.Drawing.Color barcodeColor;
		private bool includeChecksumDigit = true;
		private FILE_FORMAT fileFormat;
		/// <summary>
		/// Starts at 1, the lowest value the BarWidth setter allows.
		/// </summary>
		private int barWidth = 1;
		private ROTATE_ANGLE rotateAngle;
		private BARCODE_TYPE barcodeType;
		private string barcodeText;
		private string supplementalText = "";
		private SUPPLEMENTAL_TEXT_STYLE supplementalTextStyle = SUPPLEMENTAL_TEXT_STYLE.WITHOUT_TEXT;
		/// <summary>
		/// Passed to the engine unchanged; no range is enforced here.
		/// </summary>
		private int supplementalTextSeparationDistance = 9;
		private string customText;
		private Font textFont = new Font("Arial",8);
		private Color textColor;
		private bool showBarcodeText = true;
		private bool showBorder = false;
		private int barHeight;
		private bool silentMode = false;
		/// <summary>
		/// Defaults are applied through the property setters; FileFormat and RotateAngle stay at
		/// their enum zero values.
		/// </summary>
		public BarcodeNETWeb()
		{
			BarHeight=60;
			this.BarcodeColor = System.Drawing.Color.Black;
			this.TextColor = System.Drawing.Color.Black;
			this.BarcodeType = BARCODE_TYPE.CODE128;
			this.BarcodeText = "BarcodeNET";
			this.CustomText = "";
		}

		[Description("Barcode Color"), Browsable(true),
		Category("BarcodeNET_Layout")]
		public System.Drawing.Color BarcodeColor
		{
			get
			{
				return barcodeColor;
			}
			set
			{
				barcodeColor = value;
			}
		}

		[Bindable(true), Category("BarcodeNET_Core"),
		Description("How to handle exception"), Browsable(true)]
		public EXCEPTION_TYPE ExceptionType
		{
			get
			{
				return exceptionType;
			}
			set
			{
				exceptionType = value;
			}
		}

		[Category("BarcodeNET_Core"), Browsable(true), 
		 Description("Checksum Digit")]
		public bool IncludeChecksumDigit
		{
			get
			{
				return includeChecksumDigit;
			}
			set
			{
				includeChecksumDigit = value;
			}
		}

		[Browsable(true), Category("BarcodeNET_Layout"), 
		 Description("File format")]
		public FILE_FORMAT FileFormat
		{
			get
			{
				return fileFormat;
			}
			set
			{
				fileFormat = value;
			}
		}

		[Browsable(true), Description("The width in point of bar"),
		Category("BarcodeNET_Layout")]
		public int BarWidth
		{
			get
			{
				return barWidth;
			}
			set
			{
				// Values below 1, including zero and negatives, clamp to 1: 0 becomes 1, -5
				// becomes 1, and 3 stays 3.
				if (value < 1)
				{
					barWidth = 1;
				}
				else
				{
					barWidth = value;
				}
			}
		}

		[Browsable(true), Category("BarcodeNET_Layout"), 
		 Description("The angle to rotate")]
		public ROTATE_ANGLE RotateAngle
		{
			get
			{
				return rotateAngle;
			}
			set
			{
				rotateAngle = value;
			}
		}

		[PersistenceMode(PersistenceMode.Attribute), Browsable(true), 
		 Category("BarcodeNET_Core"), Description("Barcode Type"),
		 NotifyParentProperty(true),
		 RefreshProperties(RefreshProperties.All),
		 DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public BARCODE_TYPE BarcodeType
		{
			get
			{
				return barcodeType;
			}
			set
			{
				barcodeType = value;
			}
		}

		[PersistenceMode(PersistenceMode.Attribute), Browsable(true),
		 Category("BarcodeNET_Core"), Description("Barcode Type"),
		 NotifyParentProperty(true),
		 RefreshProperties(RefreshProperties.All),
		 DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public string BarcodeText
		{
			get
			{
				return barcodeText;
			}
			set
			{
				barcodeText = value;
			}
		}

		[PersistenceMode(PersistenceMode.Attribute),
		 Description("The supplemental barcode encode"),
		 Browsable(true), Bindable(true), DefaultValue(""),
		 Category("BarcodeNET_Core"),
		 NotifyParentProperty(true), RefreshProperties(RefreshProperties.All),
		 DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public string SupplementalText
		{
			get
			{
				return supplementalText;
			}
			set
			{
				supplementalText = value;
			}
		}

		[Browsable(true), Category("BarcodeNET_Layout"), 
		 Description("Supplemental Text")]
		public SUPPLEMENTAL_TEXT_STYLE SupplementalTextStyle
		{
			get
			{
				return supplementalTextStyle;
			}
			set
			{
				supplementalTextStyle = value;
			}
		}

		[Browsable(true), Category("BarcodeNET_Layout"),
		 Description("Gap between the barcode and its supplemental barcode, in bar widths")]
		public int SupplementalTextSeparationDistance
		{
			get
			{
				return supplementalTextSeparationDistance;
			}
			set
			{
				supplementalTextSeparationDistance = value;
			}
		}

		[Browsable(true), Bindable(true), Category("BarcodeNET_Core"),
		Description("User defind text")]
		public string CustomText
		{
			get
			{
				return customText;
			}
			set
			{
				customText=value;
			}
		}

		[Browsable(true), Category("BarcodeNET_Layout"), 
		 Description("Text Font Size and style"), DefaultValue("true"),
		 Bindable(true)]
		public Font TextFont
		{
			get
			{
				return textFont;
			}
			set
			{
				textFont = value;
			}
		}

		[Browsable(true), Description("The output text color"),
		 Category("BarcodeNET_Layout")]
		public Color TextColor
		{
			get
			{
				return textColor;
			}
			set
			{
				textColor = value;
			}
		}

		[DefaultValue(true), Bindable(true), Browsable(true),
		 Category("BarcodeNET_Layout"), Description("Show text in button")]
		public bool ShowBarcodeText
		{
			get
			{
				return showBarcodeText;
			}
			set
			{
				showBarcodeText = value;
			}
		}

		[Description("Show border in outbound"), Bindable(true),
		 DefaultValue(false),
		 Category("BarcodeNET_Layout"), Browsable(true)]
		public bool ShowBorder
		{
			get
			{
				return showBorder;
			}
			set
			{
				showBorder = value;
			}
		}

		[Category("BarcodeNET_Layout"), Browsable(true), 
		 Description("The output image hieght")]
		public int BarHeight
		{
			// Unlike BarWidth, this value has no lower bound and reaches the engine exactly as
			// set.
			get
			{
				return barHeight;
			}
			set
			{
				barHeight = value;
			}
		}

		/// <summary>
		/// Needs a live Page and Response, so it can only run inside a request; the content type is
		/// set before any image bytes go to the output stream.
		/// </summary>
		private void DrawBarcode()
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			Page.Response.ContentType = MapImageContentType(fileFormat);		
			engine.DrawBarcode(Page.Response.OutputStream);
		}
		
		private BarcodeGraphicEngine GetBarcodeEngine()
		{
			return GetBarcodeEngine(barcodeType);
		}

		/// <summary>
		/// The engine is configured from the field values at call time, so later property changes
		/// do not reach an engine that was already returned. The type parameter can differ from the
		/// control's own BarcodeType, which lets GetDefaultBarcodeText query another type's
		/// defaults without changing the control.
		/// </summary>
		private BarcodeGraphicEngine GetBarcodeEngine(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine objBarcodeGraphicEngine = new BarcodeEngine().GetBarcodeGraphicEngine(barcodeType);

			objBarcodeGraphicEngine.BarcodeType = barcodeType;
			objBarcodeGraphicEngine.BarcodeColor = barcodeColor;
			objBarcodeGraphicEngine.BarHeight = barHeight;
			objBarcodeGraphicEngine.TextColor = textColor;
			objBarcodeGraphicEngine.ShowBorder = showBorder;
			objBarcodeGraphicEngine.ShowBarcodeText = showBarcodeText;
			objBarcodeGraphicEngine.CustomText = customText;
			objBarcodeGraphicEngine.BarcodeText = barcodeText;
			objBarcodeGraphicEngine.TextFont = textFont;
			objBarcodeGraphicEngine.IncludeChecksumDigit = includeChecksumDigit;
			objBarcodeGraphicEngine.RotateAngle = rotateAngle;
			objBarcodeGraphicEngine.FileFormat = fileFormat;
			objBarcodeGraphicEngine.BarWidth = barWidth;
			objBarcodeGraphicEngine.ExceptionType = exceptionType;
			objBarcodeGraphicEngine.SupplementalText = supplementalText;
			objBarcodeGraphicEngine.SupplementalTextStyle = supplementalTextStyle;
			objBarcodeGraphicEngine.SupplementalTextSeparationDistance = supplementalTextSeparationDistance;

			return objBarcodeGraphicEngine;
		}

		public void SaveToFile(string fileName)
		{
			// Uses the control's current FileFormat.
			SaveToFile(fileName, fileFormat);
		}

		/// <summary>
		/// The fileFormat parameter hides the field here; the engine is still configured with the
		/// field's value, but the parameter decides the saved format.
		/// </summary>
		public void SaveToFile(string fileName, FILE_FORMAT fileFormat)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			engine.SaveToFile(fileName, fileFormat);
		}

		public Bitmap GetBarcodeBitmap()
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			return engine.GetBarcodeBitmap();
		}

		/// <summary>
		/// Same as the parameterless overload but passes the requested horizontal and vertical
		/// resolution to the engine.
		/// </summary>
		public Bitmap GetBarcodeBitmap(float dpiX, float dpiY)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			return engine.GetBarcodeBitmap(dpiX, dpiY);
		}

		/// <summary>
		/// Returns the encoded image bytes in the requested format rather than a Bitmap object.
		/// </summary>
		public byte[] GetBarcodeBitmap(FILE_FORMAT fileFormat)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			return engine.GetBarcodeBitmap(fileFormat);
		}

		public byte[] GetBarcodeBitmap(float dpiX, float dpiY, FILE_FORMAT fileFormat)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine();
			return engine.GetBarcodeBitmap(dpiX, dpiY, fileFormat);
		}

		[Bindable(true), Browsable(true), DefaultValue(false), 
		 Category("BarcodeNET_Layout"), Description("Hide BarcodeNET")]
		public bool SilentMode
		{
			get
			{
				return silentMode;
			}
			set
			{
				silentMode = value;
			}
		}

		/// <summary>
		/// Builds a throwaway engine for the given type just to read its default text; the
		/// control's own state is not changed.
		/// </summary>
		public string GetDefaultBarcodeText(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine(barcodeType);
			return engine.GetDefaultBarcodeText();
		}

		public string GetDefaultSupplementalText(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine(barcodeType);
			return engine.GetDefaultSupplementalText();
		}

		/// <summary>
		/// Only GIF, BMP, JPG and PNG have their own entries; any other FILE_FORMAT value falls
		/// through to "image/gif".
		/// </summary>
		private string MapImageContentType (FILE_FORMAT fileFormat)
		{
			string ImgContentType;
			switch(fileFormat)
			{
				case FILE_FORMAT.GIF:
					ImgContentType = "image/gif";
					break;
				case FILE_FORMAT.BMP:
					ImgContentType = "image/bmp";
					break;
				case FILE_FORMAT.JPG:
					ImgContentType = "image/jpeg";
					break;
				case FILE_FORMAT.PNG:
					ImgContentType = "image/png";
					break;
				default:
					ImgContentType = "image/gif";
					break;
			}
			return ImgContentType;
		}

		protected override void OnPreRender(EventArgs e)
		{
			// The base call comes first so other PreRender handlers run before the image is
			// written; with SilentMode on, nothing is written to the response.
			base.OnPreRender(e);
			if(!silentMode)
			{
				DrawBarcode();
			}
		}

		//*********************Web Control Design*********************
		internal class BarcodeNETWebDesigner : System.Web.UI.Design.ControlDesigner     
		{
			/// <summary>
			/// Holds the path of the current preview image; it stays empty if creating the
			/// temporary file fails, because the constructor swallows every exception.
			/// </summary>
			private string thumbImageFile = "";

			public BarcodeNETWebDesigner()
			{
				try
				{
					// GetTempFileName creates a zero-byte file to reserve a unique name.
					thumbImageFile = Path.GetTempFileName();
					File.Delete(thumbImageFile);
					// The preview starts with a GIF extension and is renamed on each redraw to
					// match FileFormat; the empty file that reserved the name is deleted first.
					thumbImageFile = ChangeFileName(thumbImageFile, FILE_FORMAT.GIF);
				}
				catch
				{
				}
			}

			/// <summary>
			/// Returns true unconditionally.
			/// </summary>
			public bool ReadOnly
			{
				get
				{
					return true;
				}
			}

			/// <summary>
			/// Each redraw deletes the previous preview, gives the path the extension of the
			/// current FileFormat, and saves a fresh image there through the control's own
			/// SaveToFile. The file is written even in silent mode; only the returned HTML differs,
			/// either an img tag pointing at the local temp path or the plain text "Silent Mode".
			/// </summary>
			public override string GetDesignTimeHtml()    
			{ 
				BarcodeNETWeb control = (BarcodeNETWeb)this.Component;
				BarcodeGraphicEngine objBarcodeGraphicEngine = new BarcodeGraphicEngine();
				objBarcodeGraphicEngine.BarcodeType = control.BarcodeType;

				objBarcodeGraphicEngine.BarcodeColor = control.BarcodeColor;
				objBarcodeGraphicEngine.BarHeight = control.BarHeight;
				objBarcodeGraphicEngine.TextFont = control.TextFont;
				objBarcodeGraphicEngine.TextColor = control.TextColor;
				objBarcodeGraphicEngine.ShowBorder = control.ShowBorder;
				objBarcodeGraphicEngine.ShowBarcodeText = control.ShowBarcodeText;
				objBarcodeGraphicEngine.CustomText = control.CustomText;
				objBarcodeGraphicEngine.BarcodeText = control.BarcodeText;
				objBarcodeGraphicEngine.BarWidth = control.BarWidth;
				objBarcodeGraphicEngine.IncludeChecksumDigit = control.IncludeChecksumDigit;
				objBarcodeGraphicEngine.RotateAngle = control.RotateAngle;
				objBarcodeGraphicEngine.ExceptionType = control.ExceptionType;
				objBarcodeGraphicEngine.SupplementalText = control.SupplementalText;
				objBarcodeGraphicEngine.SupplementalTextStyle = control.SupplementalTextStyle;

				System.IO.File.Delete(thumbImageFile);
				thumbImageFile = ChangeFileName(thumbImageFile, control.FileFormat);
				control.SaveToFile(thumbImageFile, control.FileFormat);
				
				// Reading the private field directly works because this designer is nested inside
				// the control class.
				if(!control.silentMode)
				{
					return "<img src='"+thumbImageFile +"'>";
				}
				else
				{
					return "Silent Mode";
				}
			}

			/// <summary>
			/// Replaces the extension with the enum member's name: "x.tmp" with PNG becomes
			/// "x.PNG". If ChangeExtension throws, the method returns an empty string instead.
			/// </summary>
			private string ChangeFileName(string fileName, FILE_FORMAT fileFormat)
			{
				string newFileName = "";
				try
				{
					newFileName = Path.ChangeExtension(fileName, fileFormat.ToString());
				}
				catch
				{
				}
				return newFileName;
			}

			public override void OnComponentChanged(object sender, ComponentChangedEventArgs ce)
			{
				//Call the base method first
				base.OnComponentChanged(sender, ce);
				// The base handler has already run, so the BarcodeType read below is the newly
				// chosen value.
				BarcodeNETWeb barcode = (BarcodeNETWeb)this.Component;
				//Get our property descriptors collection
				PropertyDescriptorCollection PropCollection = 
					TypeDescriptor.GetProperties(barcode.GetType());

				//Reset the texts to the defaults of the new barcode type
				if(ce.Member != null && ce.Member.Name == "BarcodeType")
				{
					PropCollection["BarcodeText"].SetValue(barcode,
						barcode.GetDefaultBarcodeText(barcode.BarcodeType));

					PropCollection["SupplementalText"].SetValue(barcode,
						barcode.GetDefaultSupplementalText(barcode.BarcodeType));
				}
			}
		}
	}
}
