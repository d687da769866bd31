/*
 * Holds an event's ID and name for the events checklist. ToString returns the name for display,
 * and EventID is read back when an item is checked.
 */
#region

using System.Windows.Forms;

#endregion

namespace OPUS.UI.Main
{
    public class TreatmentEvent
    {
        int eventID;
        string eventName;

        public int EventID
        {
            get { return eventID; }
            set { eventID = value; }
        }

        public string EventName
        {
            get { return eventName; }
            set { eventName = value; }
        }

        public override string ToString()
        {
            return eventName;
        }
    }
}
