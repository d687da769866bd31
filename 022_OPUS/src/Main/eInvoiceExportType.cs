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
		Internal = ProductID,
		// 007's frmJrLinje.CheckMotivation compares the county's export type with these, each reading the code the
		// type exports (code 1 the internal code, 2 the price code, 3 the insurance code TakstId): the same types.
		USE_CODE1 = ProductID,
		USE_CODE2 = PriceCode,
		USE_CODE3 = Taxa,
		// 007's modFaktura.PrintSFaktura sets it for a patient no county's type is for; no other code gives it a value: new,
		// the next free one (rptSFaktura prints the TakstID column for it, as for every type but Internal and PriceCode).
		GALBEMEX_EKONOMI = 6
	};
}
