/*
 * An ASP.NET Panel control that shows a barcode as HTML. Its properties hold the settings in
 * private fields. At render time GetBarcodeEngine asks a BarcodeEngine factory for a
 * BarcodeGraphicEngine matching the barcode type, copies each setting onto it, and writes the
 * engine's DrawBarcodeHtml output between the panel's opening and closing tags, unless SilentMode
 * is on. A nested designer builds the same engine for the design-time preview. When BarcodeType
 * changes in the designer, it resets BarcodeText and SupplementalText to the engine's defaults for
 * the new type.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.Design;
using System.Reflection;
using System.ComponentModel.Design;
using System.Drawing;
using ValviNex.Barcode.Graphic;

/// <summary>
/// Serves only as the type handed to ToolboxBitmap for finding the toolbox bitmap resource.
/// </summary>
internal class resfinder
{
	public resfinder()
	{
	}
}

namespace ValviNex
{
	/// <summary>
	/// The Designer attribute attaches the nested BarcodeNETHtmlDesigner, so the designer preview
	/// comes from GetDesignTimeHtml and not from Render.
	/// </summary>
	[DefaultEvent("BARCODE_TYPEChanged"), DefaultProperty("BarcodeText"), ToolboxBitmap(typeof(resfinder), "BarcodeNETHtml.BarcodeNETHtml.bmp"), Designer(typeof(BarcodeNETHtml.BarcodeNETHtmlDesigner))]
	public class BarcodeNETHtml : System.Web.UI.WebControls.Panel
	{
		#region Private Property

		private System.Drawing.Color barcodeColor;
		private EXCEPTION_TYPE exceptionType = EXCEPTION_TYPE.THROW_EXCEPTION;
		private bool silentMode = false;
		private bool includeChecksumDigit = true;
		private string supplementalText = "";
		private SUPPLEMENTAL_TEXT_STYLE supplementalTextStyle = SUPPLEMENTAL_TEXT_STYLE.BELOW_CENTER;
		private BARCODE_TYPE barcodeType;
		private string barcodeText;
		private string customText;
		private System.Drawing.Color textColor;
		private System.Drawing.Font textFont = new System.Drawing.Font("Arial", 8);
		private int barHeight;
		private bool showBarcodeText = true;
		private bool showBorder = false;
		/// <summary>
		/// Six-digit hex colour strings that the change handlers keep in step with TextColor and
		/// BarcodeColor. The constructor sets both colours to black, which turns these into
		/// "000000".
		/// </summary>
		private string htmlTextColor = "FFFFFF";
		private string htmlBarcodeColor = "FFFFFF";
		/// <summary>
		/// Set to "1" or "0" by the ShowBorder setter.
		/// </summary>
		private string htmlBorderWidth = "0";
		private string BarcodeName = "";
		#endregion

		#region Public Properties

		[Category("BarcodeNET_Layout"), Description("Barcode Color"), Browsable(true)]
		public System.Drawing.Color BarcodeColor
		{
			get
			{
				return this.barcodeColor;
			}
			set
			{
				// The field is stored before the handler runs because the handler reads the
				// property back.
				this.barcodeColor = value;

				OnBarcodeColorChanged(System.EventArgs.Empty);
			}
		}

		[Category("BarcodeNET_Core"), Description("How to handle exception"), Browsable(true), Bindable(true)]
		public EXCEPTION_TYPE ExceptionType
		{
			get
			{
				return this.exceptionType;
			}
			set
			{
				this.exceptionType = value;
			}
		}

		[Category("BarcodeNET_Layout"), Description("Hide BarcodeNET"), Browsable(true), DefaultValue(false), Bindable(true)]
		public bool SilentMode
		{
			get
			{
				return this.silentMode;
			}
			set
			{
				this.silentMode = value;
			}
		}

		[Category("BarcodeNET_Core"), Description("Checksum Digit"), Browsable(true)]
		public bool IncludeChecksumDigit
		{
			get
			{
				return this.includeChecksumDigit;
			}
			set
			{
				this.includeChecksumDigit = value;
			}
		}

		[Category("BarcodeNET_Core"), Description("Barcode Type"), Browsable(true), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible), PersistenceMode(System.Web.UI.PersistenceMode.Attribute)]
		public BARCODE_TYPE BarcodeType
		{
			get
			{
				return this.barcodeType;
			}
			set
			{
				this.barcodeType = value;
			}
		}

		[Category("BarcodeNET_Core"), Description("The barcode encode"), Browsable(true), Bindable(true)]
		public string BarcodeText
		{
			get
			{
				return this.barcodeText;
			}
			set
			{
				this.barcodeText = value;
			}
		}

		[Category("BarcodeNET_Core"), Description("The supplemental barcode encode"), Browsable(true), Bindable(true), DefaultValue(""), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible), PersistenceMode(System.Web.UI.PersistenceMode.Attribute), NotifyParentProperty(true), RefreshProperties(System.ComponentModel.RefreshProperties.Repaint)]
		public string SupplementalText
		{
			get
			{
				return this.supplementalText;
			}
			set
			{
				this.supplementalText = value;
			}
		}

		[Category("BarcodeNET_Layout"), Description("Supplemental Text"), Browsable(true)]
		public SUPPLEMENTAL_TEXT_STYLE SupplementalTextStyle
		{
			get
			{
				return supplementalTextStyle;
			}
			set
			{
				this.supplementalTextStyle = value;
			}
		}

		[Category("BarcodeNET_Core"), Description("User defind text"), Browsable(true), Bindable(true)]
		public string CustomText
		{
			get
			{
				return this.customText;
			}
			set
			{
				this.customText = value;
			}
		}

		[Category("BarcodeNET_Layout"), Description("Text Font Size and style"), Browsable(true), Bindable(true), DefaultValue("true")]
		public System.Drawing.Font TextFont
		{
			get
			{
				return this.textFont;
			}
			set
			{
				this.textFont = value;
			}
		}

		[Category("BarcodeNET_Layout"), Description("The output text color"), Browsable(true)]
		public System.Drawing.Color TextColor
		{
			get
			{
				return textColor;
			}
			set
			{
				textColor = value;

				OnTextColorChanged(System.EventArgs.Empty);
			}
		}

		[Category("BarcodeNET_Layout"), Description("Show text in button"), Browsable(true), Bindable(true), DefaultValue(true)]
		public bool ShowBarcodeText
		{
			get
			{
				return this.showBarcodeText;
			}
			set
			{
				this.showBarcodeText = value;
			}
		}

		[Category("BarcodeNET_Layout"), Description("Show border in outbound"), Browsable(true), DefaultValue(false), Bindable(true)]
		public bool ShowBorder
		{
			get
			{
				return this.showBorder;
			}
			set
			{
				this.showBorder = value;
				// Keeps htmlBorderWidth in step with the flag. The engine itself receives the bool
				// showBorder.
				if (showBorder)
					this.htmlBorderWidth = "1";
				else
					this.htmlBorderWidth = "0";
			}
		}

		[Category("BarcodeNET_Layout"), Description("The output image hieght"), Browsable(true)]
		public int BarHeight
		{
			get
			{
				return barHeight;
			}
			set
			{
				this.barHeight = value;
			}
		}

		#endregion

		#region Constructor

		/// <summary>
		/// The colours go through their properties so the change handlers fill the hex strings.
		/// barcodeType and barcodeText are set directly on the fields, giving a PDF_417 barcode
		/// that encodes "BarcodeNET" by default.
		/// </summary>
		public BarcodeNETHtml()
		{
			this.BarHeight = 60;
			this.BarcodeColor = System.Drawing.Color.Black;
			this.TextColor = System.Drawing.Color.Black;
			this.barcodeType = BARCODE_TYPE.PDF_417;
			this.barcodeText = "BarcodeNET";
			this.CustomText = "";
		}
		#endregion

		#region Events
		private void OnTextColorChanged(System.EventArgs e)
		{
			// ToArgb packs alpha into the top byte, and dropping the first two hex digits removes
			// it. For example, Color.Red gives 0xFFFF0000, formatted as "ffff0000", which becomes
			// "ff0000".
			this.htmlTextColor = this.TextColor.ToArgb().ToString("x8").Remove(0, 2);
		}
		private void OnBarcodeColorChanged(System.EventArgs e)
		{
			// Same alpha-stripping as the text colour. "x8" always gives eight hex digits, so six
			// are left even for a transparent colour.
			this.htmlBarcodeColor = this.BarcodeColor.ToArgb().ToString("x8").Remove(0, 2);
		}
		#endregion

		#region Converter

		/// <summary>
		/// The ConvertTo override only forwards to EnumConverter, so BARCODE_TYPE values convert
		/// exactly as the base class converts them.
		/// </summary>
		internal class BarcodeNETBarcodeTypeConverter : System.ComponentModel.EnumConverter
		{
			public BarcodeNETBarcodeTypeConverter() : base(typeof(BARCODE_TYPE))
			{
			}
			public override object ConvertTo(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, System.Type destinationType)
			{
				return base.ConvertTo(context, culture, value, destinationType);
			}
		}

		#endregion

		#region Functions

		/// <summary>
		/// Get Barcode Default Encoding Text
		/// </summary>
		/// <param name="barcodeType">barcode type</param>
		/// <returns>Barcode Default Encoding Text</returns>
		public string GetDefaultBarcodeText(BARCODE_TYPE barcodeType)
		{
			// A complete engine carrying all current settings is built just to read its default
			// text. The result depends on the barcodeType argument, not on the control's own
			// BarcodeType.
			BarcodeGraphicEngine engine = GetBarcodeEngine(barcodeType);
			return engine.GetDefaultBarcodeText();
		}
		/// <summary>
		/// Get Barcode Default Supplemental Text
		/// </summary>
		/// <returns>Barcode Default Supplemental Text</returns>
		public string GetDefaultSupplementalText(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine engine = GetBarcodeEngine(barcodeType);
			return engine.GetDefaultSupplementalText();
		}
		/// <summary>
		/// Get a Barcode Graphic Engine based on this class's properties
		/// </summary>
		/// <returns> Barcode Graphic Engine </returns>
		private BarcodeGraphicEngine GetBarcodeEngine()
		{
			// Uses the stored barcodeType, so Render draws whichever type is set at that moment.
			return GetBarcodeEngine(barcodeType);
		}

		/// <summary>
		/// Get a Barcode Graphic Engine  based on barcode type
		/// </summary>
		/// <param name="barcodeType">barcodeType</param>
		/// <returns>Barcode Graphic Engine</returns>
		private BarcodeGraphicEngine GetBarcodeEngine(BARCODE_TYPE barcodeType)
		{
			// A new factory and engine are created on each call and nothing is cached, so each
			// render reflects the property values as they are then. GetDesignTimeHtml repeats this
			// same list of assignments, so a new setting must be added in both places.
			BarcodeGraphicEngine engine = new BarcodeEngine().GetBarcodeGraphicEngine(barcodeType);
			engine.BarcodeType = barcodeType;
			engine.BarcodeColor = this.barcodeColor;
			engine.BarHeight = this.barHeight;
			engine.TextColor = this.textColor;
			engine.ShowBorder = this.showBorder;
			engine.ShowBarcodeText = this.showBarcodeText;
			engine.CustomText = this.customText;
			engine.BarcodeText = this.barcodeText;
			engine.TextFont = this.textFont;
			engine.ExceptionType = this.exceptionType;
			engine.SupplementalText = this.supplementalText;
			engine.SupplementalTextStyle = this.supplementalTextStyle;
			engine.IncludeChecksumDigit = this.IncludeChecksumDigit;
			return engine;
		}
		#endregion

		#region Methods

		/// <summary>
		/// The override has an empty body and does not call base.OnPreRender.
		/// </summary>
		protected override void OnPreRender(System.EventArgs e)
		{
		}

		protected override void Render(System.Web.UI.HtmlTextWriter output)
		{
			// The opening tag is written first so the barcode HTML lands inside the panel's
			// element. The engine is created even in silent mode, and the empty panel tags are
			// still emitted.
			this.RenderBeginTag(output);
			BarcodeGraphicEngine engine = this.GetBarcodeEngine();
			if (!silentMode)
			{
				// The string goes straight to the underlying TextWriter and is written as-is,
				// without HTML encoding.
				output.InnerWriter.Write(engine.DrawBarcodeHtml());
			}
			this.RenderEndTag(output);
		}
		#endregion

		internal class BarcodeNETHtmlDesigner : ControlDesigner
		{
			private string DefaultBarcodeText = "";

			public bool ReadOnly
			{
				get
				{
					return true;
				}
			}

			/// <summary>
			/// Copies the control's public properties onto a fresh engine, mirroring
			/// GetBarcodeEngine. In silent mode it returns the placeholder text "Silent Mode" so
			/// the control stays visible in the designer.
			/// </summary>
			public override string GetDesignTimeHtml()
			{
				BarcodeNETHtml control = (BarcodeNETHtml)this.Component;
				BarcodeGraphicEngine engine = new BarcodeEngine().GetBarcodeGraphicEngine(control.BarcodeType);
				engine.BarcodeType = control.BarcodeType;
				engine.BarcodeColor = control.BarcodeColor;
				engine.BarHeight = control.BarHeight;
				engine.TextColor = control.TextColor;
				engine.ShowBorder = control.ShowBorder;
				engine.ShowBarcodeText = control.ShowBarcodeText;
				engine.CustomText = control.CustomText;
				engine.BarcodeText = control.BarcodeText;
				engine.TextFont = control.TextFont;
				engine.IncludeChecksumDigit = control.IncludeChecksumDigit;
				engine.ExceptionType = control.ExceptionType;
				engine.SupplementalText = control.SupplementalText;
				engine.SupplementalTextStyle = control.SupplementalTextStyle;

				if (control.SilentMode)
					return "Silent Mode";
				else
					return engine.DrawBarcodeHtml();
			}

			public override void OnComponentChanged(System.Object sender, System.ComponentModel.Design.ComponentChangedEventArgs ce)
			{
				// The base handler runs first. After that, only a change to BarcodeType triggers
				// any further work.
				base.OnComponentChanged(sender, ce);
				BarcodeNETHtml component = (BarcodeNETHtml)this.Component;

				// Member is null when the whole component changed rather than a single property,
				// so that case is skipped.
				if (ce.Member != null && ce.Member.Name == "BarcodeType")
				{
					// The values are set through property descriptors instead of by plain
					// assignment, so the designer is notified and persists the new texts. These
					// nested notifications name BarcodeText and SupplementalText, not BarcodeType,
					// so they do not re-enter this branch.
					TypeDescriptor.GetProperties(component)["BarcodeText"].SetValue(component, component.GetDefaultBarcodeText(component.BarcodeType));
					TypeDescriptor.GetProperties(component)["SupplementalText"].SetValue(component, component.GetDefaultSupplementalText(component.BarcodeType));
				}
			}

		}
	}
}
