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
		/// Opt-in display settings the clinic permission repository defaults; their ids are not in the first commit.
		/// </summary>
		ShowWaitingList = 419,
		ShowOnlyIntakeForm = 420,
		/// <summary>
		/// The opt-in setting the permission view's designer sample data (030) shows; no file gives its id: the next free value.
		/// </summary>
		Optin = 421
	}
}
