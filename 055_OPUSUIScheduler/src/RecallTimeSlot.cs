/*
 * Holds one desired recall window as raw bytes: a day index and separate start and end hours and
 * minutes, filled in by the constructor, with no check that the end comes after the start.
 */
namespace OPUS.UI.Scheduler
{
    struct RecallTimeSlot {
            public byte dayIndex;
            public byte startHour;
            public byte startMinute;
            public byte endHour;
            public byte endMinute;

            public RecallTimeSlot(byte dayIndex, byte startHour, byte startMinute, byte endHour, byte endMinute) {
                this.dayIndex = dayIndex;
                this.startHour = startHour;
                this.endHour = endHour;
                this.startMinute = startMinute;
                this.endMinute = endMinute;
            }
        }



}
