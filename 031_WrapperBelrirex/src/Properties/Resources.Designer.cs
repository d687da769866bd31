namespace WrapperBelrirex.Properties
{
    /// <summary>
    /// Strongly typed access to the WrapperBelrirex.Properties.Resources resources (the names the code reads).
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
                    resourceMan = new global::System.Resources.ResourceManager("WrapperBelrirex.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static string frmWrapperBelrirex_Payment
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_Payment", Culture); }
        }

        internal static string frmWrapperBelrirex_PaymentSuccess
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_PaymentSuccess", Culture); }
        }

        internal static string frmWrapperBelrirex_Refund
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_Refund", Culture); }
        }

        internal static string frmWrapperBelrirex_Terminal
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_Terminal", Culture); }
        }

        internal static string frmWrapperBelrirex_TransactionCanceled
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_TransactionCanceled", Culture); }
        }

        internal static string frmWrapperBelrirex_TransactionDeclined
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_TransactionDeclined", Culture); }
        }

        internal static string frmWrapperBelrirex_UnknownError
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_UnknownError", Culture); }
        }

        internal static string frmWrapperBelrirex_WarningClinicSignatureRequired
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_WarningClinicSignatureRequired", Culture); }
        }

        internal static string frmWrapperBelrirex_WarningCustomerSignatureRequired
        {
            get { return ResourceManager.GetString("frmWrapperBelrirex_WarningCustomerSignatureRequired", Culture); }
        }
    }
}
