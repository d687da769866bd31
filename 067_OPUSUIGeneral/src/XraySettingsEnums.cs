using System;

namespace OPUS.UI.General
{
	#region eCaller
	/// <summary>
	/// An Enum that stored different callers.
	/// </summary>
	public enum eCaller
	{
		/// <summary>
		/// Tells a shared settings form which caller opened it.
		/// </summary>
		PrintSettings,		
		XRaySettings,
		// 007's frmDigitalNorrador (the X-ray link settings) names the X-ray caller so: the computers with general X-ray settings.
		Original_General = XRaySettings
	}
	#endregion

	#region eMoveFromTo
	/// <summary>
	/// An Enum that stored type of moving.
	/// </summary>
	public enum eMoveFromTo
	{
		From,		
		To
	}
	#endregion
}
