// The channels messages are posted on (MessageBroker.PostMessage).
namespace OPUS.BusinessLogic.Coordinators
{
    /// <summary>
    /// Default is pinned to 0 and every later member takes the previous value plus one, so
    /// inserting or reordering members shifts the number of each member that follows.
    /// </summary>
    public enum MessageQueues
    {
        Default = 0,
        Tab1,
        Main,
        PublicChannel,
        GLOBAL,
        IndividualQueue3,
        Controller,
        Task,
        Customer,
        NonUiThread,
        LocalMessageQueue,
        CURRENT_THREAD,
        MainView,
        CLinic,
        Common,
        GUI,
        General,
        IndividualQueue,
        Normal,
        OpenView,
        Tab
    }
}
