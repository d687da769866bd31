namespace DagsAvslut
{
    /// <summary>
    /// The BAXI operation the reconciliation window started last; the terminal's events are
    /// handled according to it. None means that no operation has been started.
    /// </summary>
    public enum AttemptedOperation
    {
        None,
        Open,
        ClearPrintBuffer,
        Reconciliation
    }
}
