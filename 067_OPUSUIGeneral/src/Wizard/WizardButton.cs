using System;

namespace OPUS.UI.General.Wizard
{
	/// <summary>
	/// A bitmap field which stores wizard buttons that should be displayed.
	/// </summary>
	[Flags]
	public enum WizardButton
	{
		/// <summary>
		/// Values are combined with OR to show several buttons at once.
		/// </summary>
		Back	= 0x0001,
		Next	= 0x0002,
		Finish	= 0x0004,
		Cancel	= 0x0008,
		DisabledFinish  = 0x0010
	}
}
