namespace OPUS.BusinessLogic.Enums.Finland
{
    public enum OperationType
    {
        Nothing,
        General,
        Add,
        Modify,
        Delete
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
