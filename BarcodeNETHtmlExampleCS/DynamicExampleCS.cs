namespace BarcodeNETHtmlExampleCS
{
	using ValviNex;
	using System;
	using System.ComponentModel;
	using System.Drawing;
	using System.Web;
	using System.Web.SessionState;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;


	/// <summary>
	///		Page that builds a barcode from the options chosen by the user.
	/// </summary>
	public class DynamicExampleCS : System.Web.UI.Page
	{
		protected System.Web.UI.WebControls.CheckBox SilentMode;
		protected System.Web.UI.WebControls.CheckBox ShowBorder;
		protected System.Web.UI.WebControls.CheckBox IncludeCheckSumDigit;
		protected System.Web.UI.WebControls.TextBox BarcodeText;
		protected System.Web.UI.WebControls.TextBox CustomText;
		protected System.Web.UI.WebControls.TextBox BarHieght;
		protected System.Web.UI.WebControls.Button Button1;
		protected System.Web.UI.WebControls.CheckBox ShowBarcodeText;
		protected System.Web.UI.WebControls.DropDownList BarcodeColor;
		protected System.Web.UI.WebControls.DropDownList TextColor;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml1;
		protected System.Web.UI.WebControls.DropDownList BarcodeType;
		protected System.Web.UI.WebControls.DropDownList ExceptionType;
		protected System.Web.UI.WebControls.DropDownList TextFontName;
		protected System.Web.UI.WebControls.DropDownList TextFontSize;
		protected System.Web.UI.WebControls.TextBox SupplementalText;
		protected System.Web.UI.WebControls.DropDownList SupplementalTexStyle;
		protected System.Web.UI.WebControls.Label Label1;

		private void Page_Load(object sender, System.EventArgs e)
		{
			// On the first request the drop-downs are filled from enum names. On postback the
			// current selections are copied onto the barcode control before any click or change
			// handler runs, so those handlers find it already updated.
			if (!IsPostBack)
			{
				//Supplemental Text Style drop down data
				string[] styles = Enum.GetNames(typeof(SUPPLEMENTAL_TEXT_STYLE));
				SupplementalTexStyle.DataSource = styles;
				SupplementalTexStyle.DataBind();

				// Items are the enum names, so the selected text converts straight back through
				// the type converter. An item whose text is not an enum name will fail that
				// conversion.
				string[] types = Enum.GetNames(typeof(BARCODE_TYPE));
				BarcodeType.DataSource = types;
				BarcodeType.DataBind();
					
				string[] exceptions = Enum.GetNames(typeof(EXCEPTION_TYPE));
				ExceptionType.DataSource = exceptions;
				ExceptionType.DataBind();
				// Called directly, once every list is bound, to load the default text for the
				// first symbology. The sender must be the drop-down because the handler casts it,
				// and the null EventArgs is never read.
				BarcodeType_SelectedIndexChanged(BarcodeType, null);
			}
			else
				SetValue();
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
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.BarcodeType.SelectedIndexChanged += new System.EventHandler(this.BarcodeType_SelectedIndexChanged);
			this.Button1.Click += new System.EventHandler(this.Button1_Click);
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion


		private void Button1_Click(object sender, System.EventArgs e)
		{
			SetValue();
		}
		private void SetValue()
		{
			// A failing conversion, such as a non-numeric bar height, jumps to the catch, which
			// shows its message in Label1. Properties after that line keep their previous values
			// and the page still renders.
			try
			{
				Label1.Text = "";
				//Set Barcode Type
				BarcodeNETHtml1.BarcodeType = (BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(BARCODE_TYPE)).ConvertFromString(BarcodeType.SelectedItem.ToString());

				//Set Barcode Text Options
				BarcodeNETHtml1.ShowBarcodeText = ShowBarcodeText.Checked;

				//Set Mode
				BarcodeNETHtml1.SilentMode = SilentMode.Checked;

				//Include Check Sum Digit
				BarcodeNETHtml1.IncludeChecksumDigit = IncludeCheckSumDigit.Checked;

				//Show Border
				BarcodeNETHtml1.ShowBorder = ShowBorder.Checked;
					
				//Set Barcode Text
				BarcodeNETHtml1.BarcodeText = BarcodeText.Text;

				//Set Custom Text
				BarcodeNETHtml1.CustomText = CustomText.Text;

				//Set Barhieght
				BarcodeNETHtml1.BarHeight = Convert.ToInt32(BarHieght.Text);

				//Set Barcode Color
				BarcodeNETHtml1.BarcodeColor = Color.FromName(BarcodeColor.SelectedValue.ToString());

				//Set Text Color
				BarcodeNETHtml1.TextColor = Color.FromName(TextColor.SelectedValue.ToString());

				//Exceptions
				BarcodeNETHtml1.ExceptionType = (EXCEPTION_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(EXCEPTION_TYPE)).ConvertFromString(ExceptionType.SelectedItem.ToString());

				//Text Font
				BarcodeNETHtml1.TextFont = new Font(TextFontName.SelectedItem.Text, Convert.ToSingle(Convert.ToDecimal(TextFontSize.SelectedItem.Text)));

				BarcodeNETHtml1.SupplementalText = SupplementalText.Text;
				BarcodeNETHtml1.SupplementalTextStyle = (SUPPLEMENTAL_TEXT_STYLE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(SupplementalTexStyle.SelectedItem.ToString());
			}
			catch (Exception ex)
			{
				Label1.Text = ex.Message;
			}
		}

		private void BarcodeType_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			//Create Barcode Type object from dropdown listbox
			BARCODE_TYPE Type= (BARCODE_TYPE)System.ComponentModel.TypeDescriptor.GetConverter(typeof(BARCODE_TYPE)).ConvertFromString(((DropDownList)sender).SelectedItem.ToString());
			// The chained assignment puts the default text in both the textbox and the control,
			// replacing whatever the user had typed.
			BarcodeText.Text = BarcodeNETHtml1.BarcodeText = BarcodeNETHtml1.GetDefaultBarcodeText(Type);
			SupplementalText.Text = BarcodeNETHtml1.SupplementalText = BarcodeNETHtml1.GetDefaultSupplementalText(Type);
			// Reapplies every other option, now reading the default texts just written to the
			// textboxes.
			SetValue();
		}
}
}
