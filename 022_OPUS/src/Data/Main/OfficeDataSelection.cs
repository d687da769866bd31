// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Main
{
    [Flags]
    public enum OfficeDataSelection
    {
        None = 0,
        Employee = 1,
        AllData = 2,
        AllOfficesForLoggedInUser = 4
    }
}
