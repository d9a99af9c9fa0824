/*
 * A web server control that holds barcode settings and renders them as an img tag whose source is
 * ImageServerURL followed by a query string of every setting, so the picture is drawn by the image
 * server rather than by the control. The same settings are also copied into a graphic engine
 * obtained from BarcodeEngine when a file is saved locally or when default texts for a barcode
 * type are requested. A nested designer shows the same img markup at design time. When BarcodeType
 * changes in the designer, the designer resets BarcodeText and SupplementalText to that type's
 * defaults.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Web.UI;
using System.Web.UI.WebControls;
using ValviNex.BarcodeNETException;

/// <summary>
/// Empty class used only as the type argument of ToolboxBitmap below, which looks up the bitmap
/// resource through this type's assembly.
/// </summary>
internal class resfinder
{
}

namespace ValviNex
{
    /// <summary>
    /// The Designer attribute attaches the nested BarcodeNETImageDesigner, which produces the
    /// design-time preview and refreshes the texts on a type change.
    /// </summary>
    [
        DefaultEvent("BARCODE_TYPEChanged"),
        ToolboxBitmap(typeof(resfinder), "BarcodeNETImage.BarcodeNETImage.bmp"),
        DefaultProperty("BarcodeText"),
        Designer(typeof(BarcodeNETImage.BarcodeNETImageDesigner)),
    ]

    public class BarcodeNETImage : Panel
    {
        #region Public propertyes

        #region Barcode.Graphic.Context

        /// <summary>
        /// Has no initializer; the constructor sets it to black.
        /// </summary>
        private System.Drawing.Color barcodeColor;
        /// <summary>
        /// Starts at 1, and the BarWidth setter keeps it at 1 or more.
        /// </summary>
        private int barWidth = 1;
        private bool includeChecksumDigit = true;

        /// <summary>
        /// The barcode color
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("Barcode Color")
        ]
        public System.Drawing.Color BarcodeColor
        {
            get { return this.barcodeColor; }
            set { this.barcodeColor = value; }
        }

        /// <summary>
        /// The width of the bar
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("The width in point of bar")
        ]
        public int BarWidth
        {
            get { return this.barWidth; }
            set
            {
                // Values below 1 are raised to 1, so setting 0 or -3 stores 1; larger values are
                // stored unchanged.
                if (value < 1)
                    this.barWidth = 1;
                else
                    this.barWidth = value;
            }
        }

        /// <summary>
        /// Determine wheather output CheckSum Digit
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
            Browsable(true),
            Description("Checksum Digit")
        ]
        public bool IncludeChecksumDigit
        {
            get { return this.includeChecksumDigit; }
            set { this.includeChecksumDigit = value; }
        }

        /// <summary>
        /// Render and the designer append "?" and the query string directly to this value, and the
        /// constructor replaces the empty default.
        /// </summary>
        private string imageServerURL = "";
        /// <summary>
        /// Specifies the URL of Public HttpHandler
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
    	    Browsable(true),
            Description("Image Server URL")
        ]
        public string ImageServerURL
        {
            get { return this.imageServerURL; }
            set { this.imageServerURL = value; }
        }


        /// <summary>
        /// Determines which barcode type to output. 
        /// By the way it will update barocdeText and suppplementalText automation
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
			    RefreshProperties(RefreshProperties.Repaint),
            NotifyParentProperty(true),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
            PersistenceMode(PersistenceMode.Attribute),
            Browsable(true),
            Description("Barcode Type")
        ]
        public ValviNex.BARCODE_TYPE BarcodeType
        {
            get { return this.barcodeType; }
            set
            {
                // The setter only stores the value. At design time the nested designer's
                // OnComponentChanged resets BarcodeText and SupplementalText after this property
                // changes; outside the designer nothing resets them.
                this.barcodeType = value;
            }
        }
        /// <summary>
        /// Has no initializer; the constructor sets it to CODE128.
        /// </summary>
        private ValviNex.BARCODE_TYPE barcodeType;

        private string barcodeText = "";
        /// <summary>
        /// The barcode encode
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
				BindableAttribute (true), 
			    RefreshProperties(RefreshProperties.Repaint),
            NotifyParentProperty(true), 
				DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), 
            PersistenceMode(PersistenceMode.Attribute), 
			    Browsable(true),
            Description("The barcode encode")
        ]
        public string BarcodeText
        {
            get { return this.barcodeText; }
            set { this.barcodeText = value; }
        }

        private string supplementalText = "";
        /// <summary>
        /// The supplemental barcode encode
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
				BindableAttribute (true), 
			    RefreshProperties(RefreshProperties.Repaint),
            NotifyParentProperty(true), 
				DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), 
            PersistenceMode(PersistenceMode.Attribute), 
            DefaultValueAttribute(""),
			    Browsable(true),
            Description("The supplemental barcode encode")
        ]
        public string SupplementalText
        {
            get { return this.supplementalText; }
            set { this.supplementalText = value; }
        }

        /// <summary>
        /// By default no supplemental text is shown.
        /// </summary>
        private ValviNex.SUPPLEMENTAL_TEXT_STYLE supplementalTextStyle = SUPPLEMENTAL_TEXT_STYLE.WITHOUT_TEXT;
        /// <summary>
        /// Supplemental text is offer for id number and price number of EAN13 and UPCA
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("Supplemental Text")
        ]
        public SUPPLEMENTAL_TEXT_STYLE SupplementalTextStyle
        {
            get { return this.supplementalTextStyle; }
            set { this.supplementalTextStyle = value; }
        }

        private string customText = "";
        /// <summary>
        /// It displays text with barcode together.
        /// Because imgage may be large, so we need it.
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),
				BindableAttribute (true), 
    	    Browsable(true),
            Description("User defind text")
        ]
        public string CustomText
        {
            get { return this.customText; }
            set { this.customText = value; }
        }

        /// <summary>
        /// Determine wheather to hide the barcode image.
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
				BindableAttribute (true), 
    	    Browsable(true),
            DefaultValueAttribute(false),
            Description("Hide BarcodeNET")
        ]
        public bool SilentMode
        {
            get { return this.silentMode; }
            set { this.silentMode = value; }
        }

        /// <summary>
        /// When true, Render writes only the panel's begin and end tags, and the designer shows the
        /// words "Silent Mode". The flag is still sent in the query string but is not copied into
        /// the graphic engine.
        /// </summary>
        private bool silentMode = false;

        #endregion

        #region Barcode.Graphic.GraphicContext

        /// <summary>
        /// Set to black by the constructor.
        /// </summary>
        private System.Drawing.Color textColor;
        /// <summary>
        /// TextColor
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("The output text color")
        ]
        public System.Drawing.Color TextColor
        {
            get { return this.textColor; }
            set { this.textColor = value; }
        }

        /// <summary>
        /// Defaults to Arial 8. For the image server it is turned into text with the Font type
        /// converter in GetQueryString.
        /// </summary>
        private System.Drawing.Font textFont = new System.Drawing.Font("Arial", 8);
        /// <summary>
        /// Text font
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
				BindableAttribute (true), 
    	    DefaultValueAttribute("true"),
            Browsable(true),
            Description("Text Font Size and style")
        ]
        public System.Drawing.Font TextFont
        {
            get { return this.textFont; }
            set { this.textFont = value; }
        }

        private bool showBarcodeText = true;
        /// <summary>
        /// Whether displays text with barcode together.
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
				BindableAttribute (true), 
    	    DefaultValueAttribute(true),
            Browsable(true),
            Description("Show text in button")
        ]
        public bool ShowBarcodeText
        {
            get { return this.showBarcodeText; }
            set { this.showBarcodeText = value; }
        }

        private bool showBorder = false;
        /// <summary>
        /// Shows border in barcode outbound
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
				BindableAttribute (true), 
    	    DefaultValueAttribute(false),
            Browsable(true),
            Description("Show border in outbound")
        ]
        public bool ShowBorder
        {
            get { return this.showBorder; }
            set { this.showBorder = value; }
        }

        /// <summary>
        /// File format
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("File format")
        ]
        public ValviNex.FILE_FORMAT FileFormat
        {
            get { return this.fileFormat; }
            set { this.fileFormat = value; }
        }
        /// <summary>
        /// Has no initializer, so it holds the enum's default value until it is set.
        /// </summary>
        private ValviNex.FILE_FORMAT fileFormat;

        /// <summary>
        /// With THROW_EXCEPTION, Render first checks that the image URL can be built and throws if
        /// it cannot. The value is also passed to the engine and the image server.
        /// </summary>
        private ValviNex.EXCEPTION_TYPE exceptionType = EXCEPTION_TYPE.NO_EXCEPTION;
        /// <summary>
        /// user can decides how to handle exceptions
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Core"),                	    
				BindableAttribute (true), 
            Browsable(true),
            Description("How to handle exception")
        ]
        public ValviNex.EXCEPTION_TYPE ExceptionType
        {
            get { return this.exceptionType; }
            set { this.exceptionType = value; }
        }

        /// <summary>
        /// Has no initializer, so it holds the enum's default value until it is set.
        /// </summary>
        private ROTATE_ANGLE rotateAngle;
        /// <summary>
        /// Rotate Type
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("The angle to rotate")
        ]
        public ValviNex.ROTATE_ANGLE RotateAngle
        {
            get { return this.rotateAngle; }
            set { this.rotateAngle = value; }
        }

        /// <summary>
        /// Set to 60 by the constructor; unlike BarWidth, the setter does not clamp it.
        /// </summary>
        private int barHeight;
        /// <summary>
        /// The height of output image
        /// </summary>
        [
            CategoryAttribute("BarcodeNET_Layout"),
            Browsable(true),
            Description("The output image hieght")
        ]
        public int BarHeight
        {
            get { return this.barHeight; }
            set { this.barHeight = value; }
        }

        #endregion

        /// <summary>
        /// The method call is for users. It can save barcode to an local file with the fileformat.
        /// </summary>
        /// <param name="fileName"></param>
        public void SaveToFile(string fileName)
        {
            // Uses the control's current FileFormat setting as the format.
            SaveToFile(fileName, this.fileFormat);
        }

        /// <summary>
        /// The method call is for users. It can save barcode to an local file with the fileformat.
        /// </summary>
        /// <param name="fileName"></param>
        /// <param name="fileFormat"></param>
        public void SaveToFile(string fileName, ValviNex.FILE_FORMAT fileFormat)
        {
            // A new engine is built on every call from the current property values, so settings
            // changed since an earlier save take effect.
            ValviNex.Barcode.Graphic.BarcodeGraphicEngine beObject = GetBarcodeEngine();
            beObject.SaveToFile(fileName, fileFormat);
        }

        /// <summary>
        /// Builds an engine for the control's current barcode type.
        /// </summary>
        private ValviNex.Barcode.Graphic.BarcodeGraphicEngine GetBarcodeEngine()
        {
            return GetBarcodeEngine(barcodeType);
        }

        /// <summary>
        /// Asks a new BarcodeEngine for the engine that matches the given type, then copies every
        /// setting into it except SilentMode and ImageServerURL.
        /// </summary>
        private ValviNex.Barcode.Graphic.BarcodeGraphicEngine GetBarcodeEngine(BARCODE_TYPE barcodeType)
        {
            ValviNex.Barcode.Graphic.BarcodeEngine beObject = new ValviNex.Barcode.Graphic.BarcodeEngine();
            ValviNex.Barcode.Graphic.BarcodeGraphicEngine objBarcode = beObject.GetBarcodeGraphicEngine(barcodeType);

            // Uses the parameter, not the field, so the GetDefault methods can query a type other
            // than the one currently selected.
            objBarcode.BarcodeType = barcodeType;

            objBarcode.BarcodeColor = barcodeColor;
            objBarcode.BarHeight = barHeight;
            objBarcode.TextColor = textColor;

            objBarcode.ShowBorder = showBorder;

            objBarcode.ShowBarcodeText = showBarcodeText;
            objBarcode.CustomText = customText;
            objBarcode.BarcodeText = barcodeText;

            objBarcode.TextFont = textFont;
            objBarcode.IncludeChecksumDigit = includeChecksumDigit;
            objBarcode.RotateAngle = rotateAngle;
            objBarcode.FileFormat = fileFormat;

            objBarcode.BarWidth = barWidth;

            objBarcode.ExceptionType = exceptionType;

            objBarcode.SupplementalText = this.supplementalText;
            objBarcode.SupplementalTextStyle = this.supplementalTextStyle;

            return objBarcode;
        }

        /// <summary>
        /// Different barcode types default value
        /// </summary>
        /// <param name="barcodeType"></param>
        /// <returns></returns>
        public string GetDefaultBarcodeText(BARCODE_TYPE barcodeType)
        {
            // The engine gets all current settings but the requested type, which lets the designer
            // read the defaults for a type that has just been chosen.
            ValviNex.Barcode.Graphic.BarcodeGraphicEngine beObject = GetBarcodeEngine(barcodeType);
            return beObject.GetDefaultBarcodeText();
        }

        /// <summary>
        /// Different barcode types default value
        /// </summary>
        /// <param name="barcodeType"></param>
        /// <returns></returns>
        public string GetDefaultSupplementalText(BARCODE_TYPE barcodeType)
        {
            ValviNex.Barcode.Graphic.BarcodeGraphicEngine beObject = GetBarcodeEngine(barcodeType);
            return beObject.GetDefaultSupplementalText();
        }

        #endregion

        #region privates

        /// <summary>
        /// Initial
        /// </summary>
        public BarcodeNETImage()
        {
            // Defaults go through the property setters. BarcodeText starts as "BarcodeNET" under
            // the CODE128 type.
            BarHeight = 60;
            BarcodeColor = System.Drawing.Color.Black;
            TextColor = System.Drawing.Color.Black;
            BarcodeType = ValviNex.BARCODE_TYPE.CODE128;
            BarcodeText = "BarcodeNET";
            CustomText = "";
            ImageServerURL = "http://localhost/BarcodeNET/ImageServer.aspx";
        }



        /// <summary>
        /// Builds name=value pairs joined by "&amp;" in a fixed order. Only the three free-text
        /// fields go through UrlEncode; colors, booleans and the font use their TypeDescriptor
        /// converters, and enums and integers use ToString. With the defaults, it begins
        /// "BarcodeColor=Black&amp;BarcodeText=BarcodeNET&amp;BarcodeType=CODE128&amp;BarHeight=60".
        /// </summary>
        private string GetQueryString()
        {
            string queryString = "";
            queryString += "BarcodeColor=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color)).ConvertToString(BarcodeColor);
            queryString += "&" + "BarcodeText=" + System.Web.HttpUtility.UrlEncode(BarcodeText);
            queryString += "&" + "BarcodeType=" + BarcodeType.ToString();
            queryString += "&" + "BarHeight=" + BarHeight.ToString();
            queryString += "&" + "CustomText=" + System.Web.HttpUtility.UrlEncode(CustomText);
            queryString += "&" + "IncludeChecksumDigit=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertToString(IncludeChecksumDigit);
            queryString += "&" + "ShowBarcodeText=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertToString(ShowBarcodeText);
            queryString += "&" + "ShowBorder=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertToString(ShowBorder);
            queryString += "&" + "TextColor=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color)).ConvertToString(TextColor);
            queryString += "&" + "FileFormat=" + FileFormat.ToString();
            queryString += "&" + "RotateAngle=" + RotateAngle.ToString();
            queryString += "&" + "SilentMode=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertToString(SilentMode);
            queryString += "&" + "BarWidth=" + BarWidth.ToString();
            queryString += "&" + "TextFont=" + System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Font)).ConvertToString(TextFont);
            queryString += "&" + "ExceptionType=" + ExceptionType.ToString();
            queryString += "&" + "SupplementalText=" + System.Web.HttpUtility.UrlEncode(SupplementalText);
            queryString += "&" + "SupplementalTextStyle=" + SupplementalTextStyle.ToString();

            return queryString;
        }

        /// <summary>
        /// Displays barcode in current page.
        /// </summary>
        /// <param name="output"></param>
        protected override void Render(HtmlTextWriter output)
        {
            // The Uri and WebRequest are only created, never sent. Any exception from building
            // them is rethrown as a SymbologyException, so a URL that cannot be formed stops
            // rendering before any markup is written.
            if (ExceptionType == EXCEPTION_TYPE.THROW_EXCEPTION)
            {
                try
                {
                    Uri uri = new Uri(ImageServerURL + "?" + GetQueryString());
                    System.Net.HttpWebRequest request = (System.Net.HttpWebRequest)System.Net.WebRequest.Create(uri);
                }
                catch
                {
                    throw new BarcodeNETException.SymbologyException("Not supported symbology");
                }
            }

            // Writes the Panel's opening tag, so the image sits inside the panel element.
            this.RenderBeginTag(output);

            // The whole URL is attribute-encoded before it goes into the single-quoted src, which
            // turns the "&" separators into "&amp;". It is written straight to the inner writer.
            if (silentMode == false)
                output.InnerWriter.Write("<img src='" + System.Web.HttpUtility.HtmlAttributeEncode(ImageServerURL + "?" + GetQueryString()) + "'>");

            // Closes the panel element even in silent mode, so the output stays balanced.
            this.RenderEndTag(output);

        }
        #endregion
        /// <summary>
        /// Nested inside the control, so it can call the private GetQueryString to build the same
        /// URL that Render uses.
        /// </summary>
        internal class BarcodeNETImageDesigner : System.Web.UI.Design.ControlDesigner
        {
            /// <summary>
            /// Hides the base property with new, so it returns true only when accessed through this
            /// type; a ControlDesigner reference still sees the base value.
            /// </summary>
            public new bool ReadOnly
            {
                get { return true; }
            }

            /// <summary>
            /// Returns the same img markup that Render writes, so the design surface fetches its
            /// preview from the image server; in silent mode it returns plain text instead.
            /// </summary>
            public override string GetDesignTimeHtml()
            {
                if (((BarcodeNETImage)Component).SilentMode == false)
                    return "<img src='" + System.Web.HttpUtility.HtmlAttributeEncode(((BarcodeNETImage)Component).ImageServerURL + "?" + ((BarcodeNETImage)Component).GetQueryString()) + "'>";
                else
                    return "Silent Mode";
            }

            /// <summary>
            /// Calls the base handler first. Then, only when the changed member is BarcodeType, it
            /// writes the new type's default texts through property descriptors so the designer
            /// records them as property changes. Those later change events name BarcodeText or
            /// SupplementalText and do not pass the BarcodeType check, so they do not trigger it
            /// again.
            /// </summary>
            public override void OnComponentChanged(object sender, System.ComponentModel.Design.ComponentChangedEventArgs ce)
            {
                base.OnComponentChanged(sender, ce);
                BarcodeNETImage control = (BarcodeNETImage)Component;
                // Member is null when the whole component changed rather than a single property,
                // so that case is skipped.
                if (ce.Member != null && ce.Member.Name == "BarcodeType")
                {
                    System.ComponentModel.TypeDescriptor.GetProperties(control)["BarcodeText"].SetValue(control, control.GetDefaultBarcodeText(control.BarcodeType));
                    System.ComponentModel.TypeDescriptor.GetProperties(control)["SupplementalText"].SetValue(control, control.GetDefaultSupplementalText(control.BarcodeType));
                }
            }
        }
    }
}
