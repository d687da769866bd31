namespace Rallavik.Online.OnlineBooking.Enums
{
	// IMPORTANT:
	// All changes to this enum need to be made in the RallavikVidar\Online\OnlineBooking\Enums.cs file, too
	// This enum needs to be kept in sync with the Country enum in Print.exeVidar\PrintingModule\ModulePrintFunctions.cs
	// This enum needs to be kept in sync with the table "countries" in the Vidar db
	public enum Country
	{
		/// <summary>
		/// Numbers are stored elsewhere, so keep existing values and only append new ones.
		/// </summary>
		Sweden = 0,
		Finland = 1,
		Norway = 2,
		Iceland = 3
		// IMPORTANT:
		// All changes to this enum need to be made in the RallavikVidar\Online\OnlineBooking\Enums.cs file, too
		// This enum needs to be kept in sync with the Country enum in Print.exeVidar\PrintingModule\ModulePrintFunctions.cs
		// This enum needs to be kept in sync with the table "countries" in the Vidar db
	}
}
