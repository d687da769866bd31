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
		OptinInvoiceDateInUse = 418
	}
}
