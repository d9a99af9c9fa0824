namespace ValviNex.BarcodeNETException
{
	/// <summary>
	/// Thrown when a text cannot be drawn in the chosen symbology and the exception type is
	/// THROW_EXCEPTION.
	/// </summary>
	public class SymbologyException : System.Exception
	{
		public SymbologyException(string message) : base(message)
		{
		}
	}
}
