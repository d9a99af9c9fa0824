namespace BarcodeNETHtmlExampleCS
{
	using System;
	using System.ComponentModel;
	using System.Web;
	using System.Web.SessionState;
	using System.Web.UI;
	using System.Web.UI.WebControls;
	using System.Web.UI.HtmlControls;

	/// <summary>
	/// Summary description for MultipleBarcodeClient.
	/// </summary>
	public class MultipleBarcodeClient : System.Web.UI.Page
	{
#region Controls

		/// <summary>
		/// Each field is matched to a control by its ID, so the names must match those IDs.
		/// Declaration order does not matter, so 16 can come after 20.
		/// </summary>
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml1;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml2;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml3;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml4;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml5;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml6;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml7;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml8;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml9;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml10;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml11;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml12;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml13;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml14;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml15;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml17;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml18;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml19;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml20;
		protected ValviNex.BarcodeNETHtml BarcodeNETHtml16;

#endregion
		/// <summary>
		/// Nothing is set in code here, so each barcode renders with the properties it already has.
		/// </summary>
		private void Page_Load(object sender, System.EventArgs e)
		{
		}


		/// <summary>
		/// Initialize.
		/// </summary>
		/// <param name="e">EventArgs.</param>
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			//
			InitializeComponent();
			// InitializeComponent runs first so the Load handler is attached before base.OnInit
			// continues the page life cycle.
			base.OnInit(e);
		}
		
		/// <summary>
		///		Required method for Designer support - do not modify
		///		the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{    
			this.Load += new System.EventHandler(this.Page_Load);
		}
	}
}
