/*
 * Three item code groups numbered 1 to 3, so a default 0 matches none.
 */
using System;

namespace OPUS.Main
{   
	[Serializable]     
	public enum eItemCodeGroupType
	{ 
		Treatment = 1,
		Economy = 2,
		Printout = 3 
	};
}
