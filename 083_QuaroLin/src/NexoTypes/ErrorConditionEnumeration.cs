/*
 * The same seventeen names in the same order as ErrorConditions, so an integer cast between the
 * two keeps the name.
 */
namespace QuaroLin.NexoTypes
{
    public  enum ErrorConditionEnumeration
    {
        Aborted,
        Busy,
        Cancel,
        DeviceOut,
        InsertedCard,
        InProgress,
        LoggedOut,
        MessageFormat,
        NotAllowed,
        NotFound,
        PaymentRestriction,
        Refusal,
        UnavailableDevice,
        UnavailableService,
        InvalidCard,
        UnreachableHost,
        WrongPIN
    }
}
