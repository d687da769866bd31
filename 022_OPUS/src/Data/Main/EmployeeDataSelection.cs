// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Main
{
    [Flags]
    public enum EmployeeDataSelection
    {
        None = 0,
        Address = 1,
        Business = 2,
        Team = 4,
        WorkerGroups = 8,
        Role = 16
    }
}
