/*
 * Event kinds passed to EventNotificationEventHandler and the callback interface's
 * EventNotificationHandler, implicitly numbered from 0.
 */
namespace QuaroLin.NexoTypes
{
    public  enum EventToNotifyEnumeration
    {
        BeginMaintenance,
        EndMaintenance,
        Shutdown,
        Initialised,
        OutOfOrder,
        Completed,
        Abort,
        SaleWakeUp,
        SaleAdmin,
        CustomerLanguage,
        KeyPressed,
        SecurityAlarm,
        StopAssistance,
        CardInserted,
        CardRemoved,
        Reject
    }
}
