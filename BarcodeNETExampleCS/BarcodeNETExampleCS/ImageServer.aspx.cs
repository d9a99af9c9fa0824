/*
 * Serves a barcode image whose settings come from the request's query string. InitializeComponent
 * attaches BarcodeNETWeb1_Load to the first barcode control's Load event, and that handler copies
 * each query key it knows onto that control. A key that is absent leaves the control's own value
 * in place. Each key that is present is converted on its own with a standard type converter or
 * Convert.ToInt32, and a value that cannot be converted throws out of the handler.
 */
namespace BarcodeNETExampleCS
{

	using System;
	using System.Drawing;
	using ValviNex;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;

 
	public class ImageServer : System.Web.UI.Page
	{
		protected ValviNex.BarcodeNETWeb BarcodeNETWeb2;
		protected ValviNex.BarcodeNETWeb BarcodeNETWeb1;
		private void Page_Load(object sender, System.EventArgs e)
		{
 
		}

		#region Web Form Designer generated code
		/// <summary>
		/// Wires the handlers before base.OnInit runs, so they are attached before the Init event
		/// and the Load events that follow it.
		/// </summary>
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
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
		private void BarcodeNETWeb1_Load(object sender, System.EventArgs e)
		{
			//You can get query string data here.
			if(Request.QueryString["BarcodeColor"] != null)
			{
				// The Color converter takes a color name such as Red. A key sent with an empty
				// value, like BarcodeColor=, is an empty string rather than null, so it still
				// reaches the converter.
				BarcodeNETWeb1.BarcodeColor = (Color)System.ComponentModel.TypeDescriptor.GetConverter(typeof(Color)).ConvertFromString(Request.QueryString["BarcodeColor"].ToString());
			} 
			
			if(Request.QueryString["BarcodeType"] != null)
			{
				// The enum converter parses a member name of the enum, so an unknown name throws
				// here.
				BarcodeNETWeb1.BarcodeType = (BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(BARCODE_TYPE)).ConvertFromString(Request.QueryString["BarcodeType"].ToString());
			} 
			
			if(Request.QueryString["BarcodeText"] != null)
			{
				// Text values are passed to the control as given, empty strings included.
				BarcodeNETWeb1.BarcodeText = Request.QueryString["BarcodeText"].ToString();
			}
		
			if(Request.QueryString["BarHeight"] != null)
			{
				// Convert.ToInt32 takes whole numbers only: BarHeight=40 gives 40, while 40.5 or
				// an empty value throws a FormatException.
				BarcodeNETWeb1.BarHeight = Convert.ToInt32(Request.QueryString["BarHeight"].ToString());
			}
		
			if(Request.QueryString["CustomText"] != null)
			{
				BarcodeNETWeb1.CustomText = Request.QueryString["CustomText"].ToString();
			}
		
			if(Request.QueryString["IncludeChecksumDigit"] != null)
			{
				// The bool converter accepts true or false in any letter case; other text, such as
				// 1, throws.
				BarcodeNETWeb1.IncludeChecksumDigit = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["IncludeChecksumDigit"].ToString());
			} 
			
			if(Request.QueryString["ShowBarcodeText"] != null)
			{
				BarcodeNETWeb1.ShowBarcodeText = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["ShowBarcodeText"].ToString());
			} 
			
			if(Request.QueryString["ShowBorder"] != null)
			{
				BarcodeNETWeb1.ShowBorder = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["ShowBorder"].ToString());
			} 
  
			if(Request.QueryString["TextColor"] != null)
			{
				BarcodeNETWeb1.TextColor = (Color)System.ComponentModel.TypeDescriptor.GetConverter(typeof(Color)).ConvertFromString(Request.QueryString["TextColor"].ToString());
			} 
			
			if(Request.QueryString["FileFormat"] != null)
			{
				BarcodeNETWeb1.FileFormat = (FILE_FORMAT)System.ComponentModel.TypeDescriptor.GetConverter(typeof(FILE_FORMAT)).ConvertFromString(Request.QueryString["FileFormat"].ToString());
			} 
			
			if(Request.QueryString["RotateAngle"] != null)
			{
				BarcodeNETWeb1.RotateAngle = (ROTATE_ANGLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ROTATE_ANGLE)).ConvertFromString(Request.QueryString["RotateAngle"].ToString());
			} 
			
			if(Request.QueryString["SilentMode"] != null)
			{
				BarcodeNETWeb1.SilentMode = (bool)System.ComponentModel.TypeDescriptor.GetConverter(typeof(bool)).ConvertFromString(Request.QueryString["SilentMode"].ToString());
			}
			
			if(Request.QueryString["TextFont"] != null)
			{
				// The Font converter parses text such as Arial, 12pt into a font.
				BarcodeNETWeb1.TextFont = (Font)System.ComponentModel.TypeDescriptor.GetConverter(typeof(Font)).ConvertFromString(Request.QueryString["TextFont"].ToString());
			} 
		
			if(Request.QueryString["BarWidth"] != null)
			{
				BarcodeNETWeb1.BarWidth = Convert.ToInt32(Request.QueryString["BarWidth"].ToString());
			}
	
			if(Request.QueryString["ExceptionType"] != null)
			{
				BarcodeNETWeb1.ExceptionType = (EXCEPTION_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(EXCEPTION_TYPE)).ConvertFromString(Request.QueryString["ExceptionType"].ToString());
			}

			if(Request.QueryString["SupplementalText"] != null)
			{
				BarcodeNETWeb1.SupplementalText = Request.QueryString["SupplementalText"].ToString();
			}

			if(Request.QueryString["SupplementalTextStyle"] != null)
			{
				BarcodeNETWeb1.SupplementalTextStyle = (SUPPLEMENTAL_TEXT_STYLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(Request.QueryString["SupplementalTextStyle"].ToString());
			}
		}
	}
}
