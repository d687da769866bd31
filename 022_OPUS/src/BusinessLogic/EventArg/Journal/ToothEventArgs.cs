namespace OPUS.BusinessLogic.EventArg.Journal
{
    using OPUS.BusinessLogic.Entities.Journal;
    using OPUS.BusinessLogic.Enums.Journal;
    using System.Text;

    /// <summary>
    /// Defines the base event argument class for representing any tooth related events
    /// </summary>
    public class ToothEventArgs : JournalEventArgs
    {
        /// <summary>
        /// Gets or sets the tooth id of the tooth
        /// </summary>
        public ToothIdentifier ToothId { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="ToothEventArgs"/> class
        /// </summary>
        public ToothEventArgs()
        {
            // With no tooth given, the event applies to all teeth in all views.
            this.ToothId = new ToothIdentifier("All", ToothViewsEnum.ALL_VIEWS);
        }

        /// <summary>
        /// Overrides the default ToString method
        /// </summary>
        /// <returns>Returns object as a string</returns>
        public override string ToString()
        {
            // Padding is the dash rule width; LeftPadding is the name column width, so "Mode"
            // becomes "Mode" plus 16 spaces before the colon.
            int Padding = 70;
            int LeftPadding = 20;
            System.Reflection.PropertyInfo[] properties = this.GetType().GetProperties();
            StringBuilder builder = new StringBuilder();
            builder.AppendLine(string.Empty.PadLeft(Padding, '-'));
            // ToothId goes first and is skipped in the loop, so it is printed once.
            builder.AppendLine("ToothId".PadRight(LeftPadding) + ":" + this.ToothId.ToString());
            foreach (System.Reflection.PropertyInfo info in properties)
            {
                if (info.Name == "ToothId")
                {
                    continue;
                }

                // A null property value makes the ToString call below throw.
                object value = info.GetValue(this, null);

                // Add 20 white space for the "room" for the description to left
                builder.AppendLine(info.Name.ToString().PadRight(LeftPadding) + ":" + value.ToString());
            }

            builder.Append(string.Empty.PadLeft(Padding, '-'));

            return builder.ToString();
        }
    }
}
