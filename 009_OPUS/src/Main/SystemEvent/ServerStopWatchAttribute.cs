using System;

namespace OPUS.Main.SystemEvent
{
    /// <summary>
    /// Marks a service method whose run time is logged as a system event. DentalWebService uses it;
    /// nothing reads the mark.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class ServerStopWatchAttribute : Attribute
    {
    }

    /// <summary>
    /// Marks a service method whose calls are logged against the named record (RecordID).
    /// DentalWebService uses it; nothing reads the mark.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class TimeLogAttribute : Attribute
    {
        public string RecordID { get; set; }
    }
}
