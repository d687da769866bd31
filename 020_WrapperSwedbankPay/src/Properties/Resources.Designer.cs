namespace WrapperSwedbankPay.Properties
{
    /// <summary>
    /// Strongly typed access to the WrapperSwedbankPay.Properties.Resources resources (the names the code reads).
    /// </summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new global::System.Resources.ResourceManager("WrapperSwedbankPay.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static string WrapperSwedbankPay_Cancel
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_Cancel", Culture); }
        }

        internal static string WrapperSwedbankPay_Error
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_Error", Culture); }
        }

        internal static string WrapperSwedbankPay_LoginRequired
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_LoginRequired", Culture); }
        }

        internal static string WrapperSwedbankPay_Payment
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_Payment", Culture); }
        }

        internal static string WrapperSwedbankPay_Refund
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_Refund", Culture); }
        }

        internal static string WrapperSwedbankPay_TerminalLogin
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_TerminalLogin", Culture); }
        }

        internal static string WrapperSwedbankPay_TerminalOpen
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_TerminalOpen", Culture); }
        }

        internal static string WrapperSwedbankPay_TryAgain
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_TryAgain", Culture); }
        }

        internal static string WrapperSwedbankPay_WaitingForTerminal
        {
            get { return ResourceManager.GetString("WrapperSwedbankPay_WaitingForTerminal", Culture); }
        }
    }
}
