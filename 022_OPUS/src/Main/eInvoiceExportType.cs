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
		UPDATE = 5 
	};
}
