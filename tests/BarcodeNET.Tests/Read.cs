/*
 * Decodes a bitmap with ZXing.Net across five formats, trying rotations and harder scanning. It
 * returns either the full result with its metadata or only its text, and the text is null when
 * nothing decodes.
 */
using System.Drawing;
using ZXing;

namespace BarcodeNET.Tests
{
	/// <summary>Reads a barcode image back with ZXing.Net's reader.</summary>
	public static class Read
	{
		public static Result Barcode(Bitmap bitmap, bool code39CheckDigit = false)
		{
			BarcodeReader reader = new BarcodeReader { AutoRotate = true };
			reader.Options.TryHarder = true;
			reader.Options.PossibleFormats = new[] { BarcodeFormat.CODE_128, BarcodeFormat.CODE_39, BarcodeFormat.EAN_13, BarcodeFormat.UPC_A, BarcodeFormat.PDF_417 };
			// Lets EAN-13 and UPC-A reads also pick up a two- or five-digit extension.
			reader.Options.AllowedEANExtensions = new[] { 2, 5 };
			reader.Options.AssumeCode39CheckDigit = code39CheckDigit;
			return reader.Decode(bitmap);
		}

		public static string Text(Bitmap bitmap)
		{
			Result result = Barcode(bitmap);
			return result == null ? null : result.Text;
		}
	}
}
