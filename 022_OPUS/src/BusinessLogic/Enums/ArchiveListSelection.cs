// The members are those the code uses; the numbering follows first use.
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
        LastExamBW = 8,
        // 056's archive list sets the phone, occupation and last-examination columns under these names.
        TelSSN = Phone,
        OccSSN = Occupation,
        LastExam = LastExamBW
    }
}
