/*
 * Code-behind for a page that shows twenty barcode images. The fields give code access to image
 * controls that ASP.NET matches by ID, and OnInit hooks up an empty Page_Load. The code sets no
 * barcode property, so each image shows the settings its control gets when the page builds it.
 */
namespace BarcodeNETExampleCS
{
	using System;
	using ValviNex;
	using System.Web;
	using System.Web.UI;
	using System.Web.UI.HtmlControls;
	using System.Web.UI.WebControls;

	public class MultipleBarcodeClientCS : System.Web.UI.Page
	{
		/// <summary>
		/// ASP.NET fills each protected field with the control whose ID matches its name, so
		/// renaming a field without renaming its control breaks that link.
		/// </summary>
		protected ValviNex.BarcodeNETImage BarcodeNETImage1;
		protected ValviNex.BarcodeNETImage BarcodeNETImage2;
		protected ValviNex.BarcodeNETImage BarcodeNETImage3;
		protected ValviNex.BarcodeNETImage BarcodeNETImage4;
		protected ValviNex.BarcodeNETImage BarcodeNETImage5;
		protected ValviNex.BarcodeNETImage BarcodeNETImage6;
		protected ValviNex.BarcodeNETImage BarcodeNETImage7;
		protected ValviNex.BarcodeNETImage BarcodeNETImage8;
		protected ValviNex.BarcodeNETImage BarcodeNETImage9;
		protected ValviNex.BarcodeNETImage BarcodeNETImage10;
		protected ValviNex.BarcodeNETImage BarcodeNETImage11;
		protected ValviNex.BarcodeNETImage BarcodeNETImage12;		protected ValviNex.BarcodeNETImage BarcodeNETImage13;		protected ValviNex.BarcodeNETImage BarcodeNETImage14;
		protected ValviNex.BarcodeNETImage BarcodeNETImage15;
		protected ValviNex.BarcodeNETImage BarcodeNETImage17;
		protected ValviNex.BarcodeNETImage BarcodeNETImage18;
		protected ValviNex.BarcodeNETImage BarcodeNETImage19;
		protected ValviNex.BarcodeNETImage BarcodeNETImage20;
		protected ValviNex.BarcodeNETImage BarcodeNETImage16;

		private void Page_Load(object sender, System.EventArgs e)
		{
		}

		#region Web Form Designer generated code
		/// <summary>
		/// InitializeComponent attaches Page_Load before base.OnInit raises the Init event.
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
			this.Load += new System.EventHandler(this.Page_Load);

		}
		#endregion
	}
}
