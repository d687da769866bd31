using System;

namespace OPUS.Main.SystemEvent
{
    /// <summary>
    /// Marks a service method whose run time is logged as a system event. Written from its callers
    /// (DentalWebService); nothing in the first commit reads the mark.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class ServerStopWatchAttribute : Attribute
    {
    }

    /// <summary>
    /// Marks a service method whose calls are logged against the named record (RecordID). Written
    /// from its callers (DentalWebService); nothing in the first commit reads the mark.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class TimeLogAttribute : Attribute
    {
        public string RecordID { get; set; }
    }
}
