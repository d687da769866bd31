namespace WrapperWorldline.Properties
{
    /// <summary>
    /// Strongly typed access to the WrapperWorldline.Properties.Resources resources (the names the code reads).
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
                    resourceMan = new global::System.Resources.ResourceManager("WrapperWorldline.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static string WrapperWorldline_Payment
        {
            get { return ResourceManager.GetString("WrapperWorldline_Payment", Culture); }
        }

        internal static string WrapperWorldline_Refund
        {
            get { return ResourceManager.GetString("WrapperWorldline_Refund", Culture); }
        }

        internal static string WrapperWorldline_TransactionCanceled
        {
            get { return ResourceManager.GetString("WrapperWorldline_TransactionCanceled", Culture); }
        }

        internal static string WrapperWorldline_UnknownError
        {
            get { return ResourceManager.GetString("WrapperWorldline_UnknownError", Culture); }
        }

        internal static string WrapperWorldline_WaitingForTerminal
        {
            get { return ResourceManager.GetString("WrapperWorldline_WaitingForTerminal", Culture); }
        }
    }
}
