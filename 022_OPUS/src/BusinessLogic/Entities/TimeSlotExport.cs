/*
 * An ExternalMessage subtype with no members of its own, built empty or from a message.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class TimeSlotExport : ExternalMessage
    {
        public TimeSlotExport(ExternalMessage message) : base(message) { }

        public TimeSlotExport() { }
    }
}
