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
		Own = 4
	};
}
