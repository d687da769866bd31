/*
 * A record is either completed treatment (0, the default) or planned treatment (1).
 */
using System;

namespace OPUS.Data.Dental
{
    [Serializable()]
    public enum RecordStatus
    {
        CompletedTreatment = 0,
        PlannedTreatment = 1
    }
}
