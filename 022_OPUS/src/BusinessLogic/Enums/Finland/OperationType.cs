namespace OPUS.BusinessLogic.Enums.Finland
{
    public enum OperationType
    {
        Nothing,
        General,
        Add,
        Modify,
        Delete,
        // The names 032's EArchiveFunctions reads (another version's): a row sent, changed, or an error of no one operation.
        Insert = Add,
        Update = Modify,
        Edit = Modify,
        Unknown = General
    }

    public enum TreatmentPlanStatus
    {
        /// <summary>
        /// Only this member is below zero, so a default zero means ExecutedReadyToSync, not "not in
        /// a plan". The two after it are 1 and 2.
        /// </summary>
        NotPartOfTreatmentPlan = -1,
        ExecutedReadyToSync = 0,
        ExecutedWaitingToSync,
        Planned
    };
}
