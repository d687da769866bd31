using System;

namespace OPUS.Main
{   
	/// <summary>
	/// Own at 4 comes after the ordered Low, Middle, High.
	/// </summary>
	[Serializable]     
	public enum ePriceRate
	{ 
		Low = 1,
		Middle = 2,
		High = 3,
		Own = 4,
		// 055's UIScheduler reads the record's price rate letters H, M, L, E: M is the middle rate; the emergency rate
		// stands in no other form: new (5, the next free value).
		Medium = Middle,
		Emergency = 5,
		// 055's frmBooking starts a treatment's price rate unset before it is read: new (0 is unused).
		none = 0,
		// 055's ConvertBookingToDataSet stores a price rate of Zero as null, as no rate (none), and writes Europe as
		// the record's letter E (Emergency above): aliases.
		Zero = none,
		Europe = Emergency
	};
}
