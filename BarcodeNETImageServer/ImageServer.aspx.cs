/*
 * Fills in a barcode web control's settings from the request's query string. The control's Load
 * event drives this. Each recognised key is read and converted to the property's type, then
 * assigned. Any key that is absent leaves that property at the value it already had. The page's
 * own Load handler does nothing, so this handler is where all the request-specific setup happens.
 */
using System;

namespace BarcodeNETImageServer
{
	/// <summary>
	/// ImageServer streams the barcode to the browser 
	/// given a url such as:
    /// http://localhost/BarcodeNET/BarcodeImageServer/ImageServer.aspx?BarcodeText=B123456&BarcodeType=CODE39&SilentMode=False&ShowBarcodeText=true&RotateAngle=ROTATE_90_DEG&TextFont=Arial&BarColor=Purple
    /// Every property can optionally be specified in the Query String.
	/// </summary>
	public class ImageServer : System.Web.UI.Page
	{
		/// <summary>
		/// Barcode control whose properties are overwritten from the query string in
		/// BarcodeNETWeb1_Load below.
		/// </summary>
		protected ValviNex.BarcodeNETWeb BarcodeNETWeb1;
	

		/// <summary>
		/// Wired to the page's Load event but empty, so all request handling lives in
		/// BarcodeNETWeb1_Load.
		/// </summary>
		private void Page_Load(object sender, System.EventArgs e)
		{
   
        }

		#region Web Form Designer generated code
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
			// InitializeComponent runs before base.OnInit, so both Load handlers are attached
			// before any Load event can fire.
			base.OnInit(e);
		}
		
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.BarcodeNETWeb1.Load += new System.EventHandler(this.BarcodeNETWeb1_Load);
			this.Load += new System.EventHandler(this.Page_Load);
		}
		#endregion

		/// <summary>
		/// Each block tests its key for null first, so only keys present in the URL change the
		/// control. No conversion is guarded, so a value that cannot be parsed throws out of this
		/// handler.
		/// </summary>
		private void BarcodeNETWeb1_Load(object sender, System.EventArgs e)
		{
			// The colour key read here is BarcodeColor. The Color converter takes a named colour
			// such as Purple.
			if (Request.QueryString["BarcodeColor"] != null)
			{
				BarcodeNETWeb1.BarcodeColor = (System.Drawing.Color)System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color)).ConvertFromString(Request.QueryString["BarcodeColor"].ToString());
			}
			if (Request.QueryString["BarcodeType"] != null)
			{
				// Enum values are given by member name, for example BarcodeType=CODE39.
				BarcodeNETWeb1.BarcodeType = (ValviNex.BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.BARCODE_TYPE)).ConvertFromString(Request.QueryString["BarcodeType"].ToString());
			}
			if (Request.QueryString["BarcodeText"] != null)
			{
				// Text values are assigned as given, with no conversion or length check.
				BarcodeNETWeb1.BarcodeText = Request.QueryString["BarcodeText"].ToString();
			}
			if (Request.QueryString["BarHeight"] != null)
			{
				// Convert.ToInt32 turns "40" into 40. Non-numeric text raises FormatException, and
				// a value beyond the int range raises OverflowException.
				BarcodeNETWeb1.BarHeight = System.Convert.ToInt32(Request.QueryString["BarHeight"].ToString());
			}
			if (Request.QueryString["CustomText"] != null)
			{
				BarcodeNETWeb1.CustomText = Request.QueryString["CustomText"].ToString();
			}
			if (Request.QueryString["IncludeChecksumDigit"] != null)
			{
				// The bool converter accepts true or false in any letter case, as in
				// SilentMode=False, and throws on other text.
				BarcodeNETWeb1.IncludeChecksumDigit = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["IncludeChecksumDigit"].ToString());
			}
			if (Request.QueryString["ShowBarcodeText"] != null)
			{
				BarcodeNETWeb1.ShowBarcodeText = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["ShowBarcodeText"].ToString());
			}
			if (Request.QueryString["ShowBorder"] != null)
			{
				BarcodeNETWeb1.ShowBorder = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["ShowBorder"].ToString());
			}
			if (Request.QueryString["TextColor"] != null)
			{
				BarcodeNETWeb1.TextColor = (System.Drawing.Color)System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color)).ConvertFromString(Request.QueryString["TextColor"].ToString());
			}

            //Added new properties
            if (Request.QueryString["FileFormat"] != null)
            {
                BarcodeNETWeb1.FileFormat = (ValviNex.FILE_FORMAT)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.FILE_FORMAT)).ConvertFromString(Request.QueryString["FileFormat"].ToString());
            }
            if (Request.QueryString["RotateAngle"] != null)
            {
                BarcodeNETWeb1.RotateAngle = (ValviNex.ROTATE_ANGLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.ROTATE_ANGLE)).ConvertFromString(Request.QueryString["RotateAngle"].ToString());
            }
            if (Request.QueryString["SilentMode"] != null)
            {
                BarcodeNETWeb1.SilentMode = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["SilentMode"].ToString());
            }
            if (Request.QueryString["TextFont"] != null)
            {
                // The Font converter parses a family name, optionally followed by a size, such as
                // Arial or Arial, 12pt.
                BarcodeNETWeb1.TextFont = (System.Drawing.Font)System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Font)).ConvertFromString(Request.QueryString["TextFont"].ToString());
            }
            if (Request.QueryString["BarWidth"] != null)
            {
                // Parsed the same way as BarHeight, with the same exceptions for bad or
                // out-of-range numbers.
                BarcodeNETWeb1.BarWidth = System.Convert.ToInt32(Request.QueryString["BarWidth"].ToString());
            }
            if (Request.QueryString["ExceptionType"] != null)
            {
                BarcodeNETWeb1.ExceptionType = (ValviNex.EXCEPTION_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.EXCEPTION_TYPE)).ConvertFromString(Request.QueryString["ExceptionType"].ToString());
            }
            if (Request.QueryString["SupplementalText"] != null)
            {
                BarcodeNETWeb1.SupplementalText = Request.QueryString["SupplementalText"].ToString();
            }
            if (Request.QueryString["SupplementalTextSeparationDistance"] != null)
            {
                // Integer distance, converted like BarHeight and BarWidth.
                BarcodeNETWeb1.SupplementalTextSeparationDistance = System.Convert.ToInt32(Request.QueryString["SupplementalTextSeparationDistance"].ToString());
            }
            if (Request.QueryString["SupplementalTextStyle"] != null)
            {
                // Style is chosen by enum member name, converted like the other enum keys above.
                BarcodeNETWeb1.SupplementalTextStyle = (ValviNex.SUPPLEMENTAL_TEXT_STYLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(Request.QueryString["SupplementalTextStyle"].ToString());
            }
		}
	}
}
