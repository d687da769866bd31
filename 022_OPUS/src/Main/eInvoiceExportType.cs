using System;

namespace OPUS.Main
{   
	/// <summary>
	/// Starts at 1, so default(eInvoiceExportType) matches no member.
	/// </summary>
	[Serializable]     
	public enum eInvoiceExportType
	{ 
		ProductID = 1, 
		PriceCode = 2, 
		Taxa = 3, 
		PayerInvoice = 4,
		UPDATE = 5,
		// 007's rptSFaktura prints the InternalCode column for it, as DentalFetcher does for ProductID: the same type.
		Internal = ProductID
	};
}
