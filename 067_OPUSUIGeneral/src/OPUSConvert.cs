using System.Windows.Forms;
using System;
using System.Drawing;

namespace OPUS.UI.General {
	public class OPUSConvert {
		#region Constructors (1) 

		public OPUSConvert() {		}
		#endregion Constructors

		#region Methods (3) 

		/// <summary>
		/// Format handler for a Binding: shows a DateTime as its short date string. Hook it to
		/// Binding.Format so only display conversion is affected.
		/// </summary>
		public static void dateTimeToDate(object sender, System.Windows.Forms.ConvertEventArgs cevent)
		{
			#region DateTime To Date
			// Only string targets are converted; any other desired type passes the value through
			// unchanged.
			if (cevent.DesiredType != typeof (string))
				return;
			try
			{
				// An empty value is left as is, and any failure, such as a non-DateTime value or a
				// null value, is swallowed so the raw value is shown.
				if(cevent.Value.ToString() != "")
				{
					DateTime val = (DateTime)cevent.Value ;
					cevent.Value = val.ToShortDateString();
				}
			}
			catch
			{
			}
			#endregion
		}
		#endregion

		/// <summary>
		/// Looks up the name of a non-system known colour whose ARGB equals argbColour. The first
		/// match in enum order wins, and the name is empty when nothing matches.
		/// </summary>
		public static bool GetKnownColor(int argbColour, out string strKnownColor)
		{
			// Retrieve an array of the known colour values.
			KnownColor[] arrayKnownColors = (KnownColor[]) Enum.GetValues(typeof(KnownColor));
			// Flag to indicate whether the colour is a known colour.
			bool knownColourFound = false;
			strKnownColor = "";
			// Step through the each of the known colours...
			foreach(KnownColor knownColor in arrayKnownColors)
			{
				// Retrieve their corresponding colour value.
				Color color = Color.FromKnownColor(knownColor);

				// Ignore colors if they are system colors.
				if (!color.IsSystemColor && (color.ToArgb() == argbColour))
				{
					// Set flag to true and return the known color found to the caller.
					strKnownColor = color.Name;
					knownColourFound = true;
					break;
				}
			}
		
			// Returned the flag to denote whether a known colour was found.
			return knownColourFound;
		}

	}}
