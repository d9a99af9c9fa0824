namespace ValviNex.Barcode.Graphic
{
	/// <summary>
	/// Factory that hands out a graphic engine for a barcode type.
	/// </summary>
	public class BarcodeEngine
	{
		public BarcodeGraphicEngine GetBarcodeGraphicEngine(BARCODE_TYPE barcodeType)
		{
			BarcodeGraphicEngine engine = new BarcodeGraphicEngine();
			engine.BarcodeType = barcodeType;
			return engine;
		}
	}
}
