namespace OPUS.UI.Components
{
    /// <summary>
    /// JournalUtils.PaintRecordGraphics compares the option state of a journal entry (index 5 of each entry) with
    /// these. option1 entries show only in the planned mode ("P"), the done mode
    /// ("D") keeps only option4, the "U" mode keeps option2.
    /// </summary>
    public class TableFieldValues
    {
        public enum Option
        {
            option1 = 1,
            option2 = 2,
            option3 = 3,
            option4 = 4
        }
    }
}
