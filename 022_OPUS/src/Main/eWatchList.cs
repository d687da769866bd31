using System;

namespace OPUS.Main
{ 
	/// <summary>
	/// All is plain value 6, not a union of other members' bits.
	/// </summary>
	[Serializable]     
	public enum eWatchList
	{ 		
		None = 0,
		WaitingList = 1,
		Absentee = 2,
		Cancelled = 3,
		PlannedTreatment = 4,
		QuickCallSystem = 5,
		All = 6
	};
}
