/*
 * Six patient classes numbered 1 to 6; the default value 0 names none.
 */
using System;

namespace OPUS.Main {

	[Serializable]     
	public enum ePatientClass 
	{ 
		Normal = 1,
		Patient100 = 2,
		FK = 3,
		Child = 4,
		SpecialDisease = 5,
        IncreasedCompensation67 = 6
    }
}
