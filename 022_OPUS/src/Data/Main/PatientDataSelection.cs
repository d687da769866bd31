// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Main
{
    [Flags]
    public enum PatientDataSelection
    {
        None = 0,
        Guardian = 1,
        returnAddress = 2,
        returnGroups = 4,
        returnRevisions = 8,
        returnGuardian = 16,
        returnPreLastname = 32,
        includeImage = 64
    }
}
