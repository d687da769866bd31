namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
{
	/// <summary>
	/// Default is the zero value, so an unset version reads as Default.
	/// </summary>
	public enum MessageVersion
	{
		Default,
		v09,
		v091,
		v10,
		v11,
		v12,
		v13,
		v14,
		v15,
		v16,
		v17,
		v20,
		// Version 2.1, as 062's SykemeldingHandler reports it.
		TwoPointOne
	}
}
