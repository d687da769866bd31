/*
 * Looks up the pay-terminal dialog's texts by key. The manager is built on first use for this
 * assembly's Resource resources, and every text is then read in Culture.
 */
namespace OpusPayTerminalBridge.Properties
{
    /// <summary>
    /// Texts of the shared pay-terminal dialog (frmPayTerminal) that the wrappers read under
    /// OpusPayTerminalBridge.Properties.Resource (SwedbankPay, Worldline).
    /// </summary>
    public class Resource
    {
        private static global::System.Resources.ResourceManager resourceMan;

        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                // The creation is lazy and unlocked, so two threads reading at once may each build
                // a manager; the last assignment wins, and both managers read the same resources.
                if (object.ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new global::System.Resources.ResourceManager("OpusPayTerminalBridge.Properties.Resource", typeof(Resource).Assembly);
                }
                return resourceMan;
            }
        }

        public static global::System.Globalization.CultureInfo Culture { get; set; }

        public static string frmPayterminal_WarningRecoveredTransaction
        {
            // When Culture is null, GetString uses the current UI culture. A key missing from the
            // resources gives null rather than an exception.
            get { return ResourceManager.GetString("frmPayterminal_WarningRecoveredTransaction", Culture); }
        }
    }
}
