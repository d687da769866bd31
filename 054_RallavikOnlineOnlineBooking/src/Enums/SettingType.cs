namespace Rallavik.Online.OnlineBooking.Enums
{
	/// <summary>
	/// The numeric values and descriptions should match rows in the settings table
	/// </summary>
	public enum SettingType
	{
		/// <summary>
		/// Numbers are setting ids and must match rows in the settings table.
		/// </summary>
		OptinStartupDate = 417,
		OptinInvoiceDateInUse = 418,
		/// <summary>
		/// Opt-in display settings the clinic permission repository defaults; no file gives their ids.
		/// </summary>
		ShowWaitingList = 419,
		ShowOnlyIntakeForm = 420
	}
}
