/*
 * Drives a barcode settings form. On the first request Page_Load fills the drop-down lists from
 * enum names and loads the first barcode type's default text; on each postback it copies the form
 * onto BarcodeNETImage1 through SetValue. Changing the barcode type replaces both text boxes with
 * that type's defaults, Button1 only re-applies the form, and Button2 also saves the image as four
 * files. Label1 is shared state: SetValue clears it and writes any failure there, and Button2
 * reads it to decide whether to save.
 */
namespace BarcodeNETWebExampleCS
{
	using System;
	using ValviNex;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;

	public class WebForm2 : System.Web.UI.Page
	{
		protected System.Web.UI.WebControls.Label Label1;
		protected System.Web.UI.WebControls.DropDownList RotateAngle;
		protected System.Web.UI.WebControls.DropDownList FileFormat;
		protected System.Web.UI.WebControls.DropDownList TextColor;
		protected System.Web.UI.WebControls.DropDownList BarcodeColor;
		protected System.Web.UI.WebControls.TextBox BarHieght;
		protected System.Web.UI.WebControls.TextBox CustomText;
		protected System.Web.UI.WebControls.TextBox BarcodeText;
		protected System.Web.UI.WebControls.CheckBox IncludeCheckSumDigit;
		protected System.Web.UI.WebControls.CheckBox ShowBorder;
		protected System.Web.UI.WebControls.CheckBox SilentMode;
		protected System.Web.UI.WebControls.CheckBox ShowBarcodeText;
		protected System.Web.UI.WebControls.DropDownList BarcodeType;
		protected System.Web.UI.WebControls.DropDownList ExceptionType;
		protected System.Web.UI.WebControls.DropDownList TextFontSize;
		protected System.Web.UI.WebControls.DropDownList TextFontName;
		protected System.Web.UI.WebControls.TextBox BarWidth;
		protected ValviNex.BarcodeNETImage BarcodeNETImage1;
		protected System.Web.UI.WebControls.Button Button2;
		protected System.Web.UI.WebControls.TextBox SupplementalText;
		protected System.Web.UI.WebControls.DropDownList SupplementalTexStyle;
		protected System.Web.UI.WebControls.Button Button1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// Lists are bound only on the first request, because on postbacks view state restores
			// their items and selections and rebinding would reset each selection to the first
			// item.
			if(!IsPostBack)
			{
				//Set up the list on the Page_Load event
				string [] strSupplementTextStyleList = Enum.GetNames(typeof(ValviNex.SUPPLEMENTAL_TEXT_STYLE)) ; 
				// Enum.GetNames gives the member names, so each item's text is a name that
				// SetValue can convert back with the enum converter.
				SupplementalTexStyle.DataSource = strSupplementTextStyleList; 
				SupplementalTexStyle.DataBind() ; 
			
				//Set up the list on the Page_Load event
				string [] strBarcodeType = Enum.GetNames(typeof(ValviNex.BARCODE_TYPE)) ; 
				BarcodeType.DataSource = strBarcodeType; 
				BarcodeType.DataBind() ; 

				//Set up the list on the Page_Load event
				string [] strExceptionType = Enum.GetNames(typeof(ValviNex.EXCEPTION_TYPE)) ; 
				ExceptionType.DataSource = strExceptionType ; 
				ExceptionType.DataBind() ; 

				string[] strFileFormats = Enum.GetNames(typeof(ValviNex.FILE_FORMAT));
				FileFormat.DataSource = strFileFormats;
				FileFormat.DataBind();
				
				string[] strRotateAngles = Enum.GetNames(typeof(ValviNex.ROTATE_ANGLE));
				RotateAngle.DataSource = strRotateAngles;
				RotateAngle.DataBind();
				// DataBind leaves the first barcode type selected, so this fills the text boxes
				// with that type's defaults, once every list is bound.
				BarcodeType_SelectedIndexChanged(BarcodeType, null) ; 
			}
            else
            {
                // Runs before the postback's change and click events fire, so those handlers see
                // the image already updated from the form.
                SetValue();
            }
		}

		/// <summary>
		/// Copies the control values onto the image in this order. The catch ends the copy at the
		/// first failure, leaving every later property at its previous value, and shows the
		/// failure's message in Label1.
		/// </summary>
		private void SetValue()
		{
		try
		{
			Label1.Text = "";
			// ListItem.ToString returns the item's text, which is the enum member name bound on
			// the first request.
			BarcodeNETImage1.BarcodeType  = (BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(BARCODE_TYPE)).ConvertFromString(BarcodeType.SelectedItem.ToString()) ;
			BarcodeNETImage1.ShowBarcodeText  = ShowBarcodeText.Checked;
			BarcodeNETImage1.SilentMode  = SilentMode.Checked;
			BarcodeNETImage1.IncludeChecksumDigit   = IncludeCheckSumDigit.Checked; 
			BarcodeNETImage1.ShowBorder  = ShowBorder.Checked; 
			BarcodeNETImage1.BarcodeText  = BarcodeText.Text ; 
			BarcodeNETImage1.CustomText   = CustomText.Text ; 
			// Example: if BarHieght holds abc, Convert.ToInt32 throws here. The two colors,
			// exception type, format, angle, font, bar width and supplemental settings then keep
			// their earlier values.
			BarcodeNETImage1.BarHeight   = Convert.ToInt32(BarHieght.Text) ; 
 
			// Color.FromName does not throw on an unknown name, so a bad color choice never stops
			// the copy.
			BarcodeNETImage1.BarcodeColor   = System.Drawing.Color.FromName(BarcodeColor.SelectedValue.ToString()); 
			BarcodeNETImage1.TextColor   = System.Drawing.Color.FromName(TextColor.SelectedValue.ToString()); 
			BarcodeNETImage1.ExceptionType  = (EXCEPTION_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(EXCEPTION_TYPE)).ConvertFromString(ExceptionType.SelectedItem.ToString()) ;

			BarcodeNETImage1.FileFormat = (FILE_FORMAT)System.ComponentModel.TypeDescriptor.GetConverter(typeof(FILE_FORMAT)).ConvertFromString(FileFormat.SelectedItem.ToString()) ;

			BarcodeNETImage1.RotateAngle = (ROTATE_ANGLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ROTATE_ANGLE)).ConvertFromString(RotateAngle.SelectedItem.ToString()) ;

			// The size text is converted to decimal and then to float, and this Font constructor
			// measures that size in points.
			BarcodeNETImage1.TextFont  = new System.Drawing.Font(TextFontName.SelectedItem.Text, (float)Convert.ToDecimal(TextFontSize.SelectedItem.Text)) ;

			BarcodeNETImage1.BarWidth   = Convert.ToInt32(BarWidth.Text) ; 
			BarcodeNETImage1.SupplementalText = SupplementalText.Text ; 
			BarcodeNETImage1.SupplementalTextStyle = (ValviNex.SUPPLEMENTAL_TEXT_STYLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(ValviNex.SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(SupplementalTexStyle.SelectedItem.ToString()) ;
		}
		catch (Exception ex)
		{
			Label1.Text = ex.Message;
		}
		}

		private void BarcodeType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			BARCODE_TYPE eBarcodeType = (BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(BARCODE_TYPE)).ConvertFromString(((DropDownList)sender).SelectedItem.ToString()) ;
			// Assigns the default to the image first and then the same string to the text box, so
			// the SetValue call below copies the default back instead of the old text.
			BarcodeText.Text = BarcodeNETImage1.BarcodeText = BarcodeNETImage1.GetDefaultBarcodeText(eBarcodeType);
			SupplementalText.Text = BarcodeNETImage1.SupplementalText = BarcodeNETImage1.GetDefaultSupplementalText(eBarcodeType);
			SetValue() ;
		}
		#region Web Form Designer generated code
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
			this.BarcodeType.SelectedIndexChanged += new System.EventHandler(this.BarcodeType_SelectedIndexChanged);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Button2.Click += new System.EventHandler(this.Button2_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion

		/// <summary>
		/// Page_Load has already run SetValue on this postback, so this applies the same values a
		/// second time.
		/// </summary>
		private void Button1_Click(object sender, System.EventArgs e)
		{
			SetValue();
		}

		private void Button2_Click(object sender, System.EventArgs e)
		{
			try
			{
				SetValue();
				// SetValue shows a failed setting in Label1; nothing is saved then.
				if (Label1.Text != "") return;
				// Server.MapPath of the application path gives the site's root folder, so all four
				// files are written there.
				BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath)+"\\test.bmp", FILE_FORMAT.BMP);
				BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath)+"\\test.jpg", FILE_FORMAT.JPG);
				BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath)+"\\test.png", FILE_FORMAT.PNG);
				BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath)+"\\test2.gif");

				// Reached only when all four saves return without throwing.
				Label1.Text = "Success save to current directory"; 
			}
			catch
			{
				// Catches failures from the saves; errors inside SetValue never reach here, since
				// SetValue catches them itself.
				Label1.Text = "Error saving files";
			}				
		}
	}
}
