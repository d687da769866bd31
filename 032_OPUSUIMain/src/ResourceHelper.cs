using System;
using System.Text;

namespace OPUS.UI.Main
{
	/// <summary>
	/// Helper class that return values from resource file(s)
	/// </summary>
	internal static class ResourceHelper
	{
		/// <summary>
		/// A missing key or an empty value gives "" instead of null, so callers can use the result
		/// directly.
		/// </summary>
		public static string GetString(string key)
		{
			string retVal = global::OPUS.UI.Main.Properties.Resources.ResourceManager.GetString(key, global::OPUS.UI.Main.Properties.Resources.Culture);

			if (!String.IsNullOrEmpty(retVal))
				return retVal;
			else
				return "";
		}
	}
}
