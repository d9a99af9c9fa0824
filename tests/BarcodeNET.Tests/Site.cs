/*
 * Drives the example pages over HTTP on the local host. Get fetches markup, ImageUrl pulls the
 * first single-quoted img source out of it, and Image downloads that picture with its
 * Content-Type. PostBack rebuilds the form from the markup it is given, so tests feed each
 * response into the next call to carry view state forward.
 */
using System.Collections.Specialized;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace BarcodeNET.Tests
{
	/// <summary>
	/// Requests pages from the web host that test.sh starts, and posts them back with their
	/// hidden fields and current values, as a browser would.
	/// </summary>
	public static class Site
	{
		public const string Root = "http://localhost:8080/";

		public static string Get(string path)
		{
			using (WebClient client = new WebClient())
				return client.DownloadString(Root + path);
		}

		public static Bitmap Image(string url, out string contentType)
		{
			using (WebClient client = new WebClient())
			{
				// URLs taken from markup may hold raw spaces, and these are escaped before the
				// request.
				byte[] bytes = client.DownloadData(url.Replace(" ", "%20"));
				contentType = client.ResponseHeaders["Content-Type"];
				return new Bitmap(new MemoryStream(bytes));
			}
		}

		public static string ImageUrl(string html)
		{
			return WebUtility.HtmlDecode(Regex.Match(html, "<img src='([^']*)'").Groups[1].Value);
		}

		/// <summary>
		/// Posts the form back; a change with a null value leaves that field out (an unticked box).
		/// </summary>
		public static string PostBack(string path, string html, params string[] changes)
		{
			NameValueCollection form = new NameValueCollection();
			foreach (Match input in Regex.Matches(html, "<input [^>]*>"))
			{
				string type = Attribute(input.Value, "type"), name = Attribute(input.Value, "name");
				// Submit inputs are skipped so that only a button named in changes is sent, and
				// unticked checkboxes are left out.
				if (type == "submit" || (type == "checkbox" && !input.Value.Contains("checked")))
					continue;
				// A ticked checkbox with no value attribute posts "on", and any other input
				// without one posts an empty string.
				form[name] = WebUtility.HtmlDecode(Attribute(input.Value, "value") ?? (type == "checkbox" ? "on" : ""));
			}
			foreach (Match select in Regex.Matches(html, "<select name=\"([^\"]*)\"[^>]*>(.*?)</select>", RegexOptions.Singleline))
			{
				Match selected = Regex.Match(select.Groups[2].Value, "selected=\"selected\" value=\"([^\"]*)\"");
				// With no selected option, the first option's value is posted instead.
				form[select.Groups[1].Value] = (selected.Success ? selected : Regex.Match(select.Groups[2].Value, "value=\"([^\"]*)\"")).Groups[1].Value;
			}
			// Changes come as name, value pairs, so six strings make three edits.
			for (int i = 0; i < changes.Length; i += 2)
			{
				form.Remove(changes[i]);
				if (changes[i + 1] != null)
					form[changes[i]] = changes[i + 1];
			}
			using (WebClient client = new WebClient())
				return Encoding.UTF8.GetString(client.UploadValues(Root + path, form));
		}

		static string Attribute(string tag, string name)
		{
			// Only double-quoted attributes preceded by a space match here.
			Match m = Regex.Match(tag, " " + name + "=\"([^\"]*)\"");
			return m.Success ? m.Groups[1].Value : null;
		}
	}
}
