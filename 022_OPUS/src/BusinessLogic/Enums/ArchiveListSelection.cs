// Written from its callers: the members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.BusinessLogic.Enums
{
    [Flags]
    public enum ArchiveListSelection
    {
        None = 0,
        SSN = 1,
        Phone = 2,
        Occupation = 4,
        LastExamBW = 8
    }
}
