using System;

namespace OPUS.Main
{	
	/// <summary>
	/// Flags: specialities combine bitwise, e.g. OralSurgery | Orthodontics = 3.
	/// </summary>
	[Serializable]     
	[Flags]
	public enum eSpeciality
	{ 
		None = 0,
		OralSurgery = 1,
		Orthodontics = 2,
		Inlay = 4,
		Periodontics = 8,
		Cariology = 16,
		Radiology = 32,
		Endodontics = 64

	};
}
