/*
 * Delete scope, where the Employee and Provider names are aliases sharing values 2 and 3.
 */
using System;

namespace OPUS.Main {
	[Serializable]
    public enum eSpecialFunctionDeleteOption
    {
		All = 1,
        NotConnectedToEmployee = 2,
        NotConnectedToProvider = 2,
        ConnectedToEmployee = 3,
        ConnectedToProvider = 3
    };
}
