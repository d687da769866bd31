/*
 * Areas a code may apply to, as distinct bits 1 through 16.
 */
using System;

namespace OPUS.Main
{   
	[Serializable]     
	public enum eAppliesToArea
	{ 
		NoArea = 1,
		Tooth = 2,
		Surface = 4,
		Root = 8,
		Jaws = 16
	};
}
