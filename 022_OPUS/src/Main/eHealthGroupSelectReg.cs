/*
 * Health group choices with Auto at 0; numbering skips 19 (E9 is 18, V is 20), and V2 follows T2
 * at 28.
 */
using System;

namespace OPUS.Main {

	[Serializable]     
	public enum eHealthGroupSelectReg 
	{ 
		Auto = 0,
		A1 = 1,
		A2 = 2,
		B = 3,
		C1 = 4,
		C2 = 5,
		D = 6,
		E = 7,
		F = 8,
		C3 = 9,
		E1 = 10,
		E2 = 11,
		E3 = 12,
		E4 = 13,
		E5 = 14,
		E6 = 15,
		E7 = 16,
		E8 = 17,
        E9 = 18,
        V = 20,
		G1 = 21,
		G2 = 22,
		G3 = 23,
		G4 = 24,
		G5 = 25,
		T1 = 26,
		T2 = 27,
        V2 = 28
    };
}
