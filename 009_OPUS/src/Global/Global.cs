namespace OPUS.Global
{
    /// <summary>
    /// Returned by the customer search dialog. CustomerID and ActorType are only meaningful when
    /// DialogResult reports a selection.
    /// </summary>
    public struct CustomerSearchResult
    {
        public System.Windows.Forms.DialogResult DialogResult;
        public int CustomerID;
        public OPUS.Data.Main.ActorType ActorType;
    }

    public struct NatRegSearchResult
    {
        public System.Windows.Forms.DialogResult DialogResult;
        public int CustomerID;
        public OPUS.Data.Main.ActorType ActorType;
        /// <summary>
        /// Carries the social security number found in the national register, alongside the matched
        /// customer.
        /// </summary>
        public string SSN;
    }


    /// <summary>
    /// Used to indicate the type of search being made.
    /// </summary>
    public enum SearchType
    {
        Standard = 0,
        Henvisning = 1,
        // 008's ctrlCommunicationEditor opens the customer search for another recipient with this type; no other code
        // gives it a value: new.
        AccessFromMainWindow = 2,
        // 032's CustomerUI opens the social-insurance-office search with this type; no other code gives it a value: new.
        Web = 3,
        // The name that 007's UpgradeSupport/MainOpus, 006 and 032's frmSearch use for the standard search.
        Normal = Standard,
        // 007's frmEpicrisis opens the receiver and copy-to searches with no special type: the standard search.
        None = Standard,
        // 007's HenvNy opens the patient and department searches picking on a double click, and the doctor search by
        // name; no other code gives a value: new.
        DblClick = 4,
        Navn = 5,
        // 032's Master compares an announcement area's AreaType with these names: 022's AnnouncementController reads
        // 1 as the county (län, kommun, församling), 2 the postal code, 3 the clinic code.
        County = 1,
        ZipCode = 2,
        KeyCode = 3
    }

    public enum enumCustomerChangedType
    {
        AllIsChanged = 0,
        HasInvoiceHasChanged = 1,
        HasWaitingListChanged = 2,
        /// <summary>
        /// Values jump from 2 to 11, so the numbers must be kept as assigned rather than
        /// renumbered.
        /// </summary>
        FKTvr2008Changed = 11,
        EmergencyLoginActivated = 12,
        // new: 018's frmSeFKPatientActor tells the main window that the patient's FK insurance data changed
        InsuranceChanged = 13,
        // 056's main window tells the refreshed customer under these names: a new customer (all changed), its invoices, its waiting list.
        NewCustomer = AllIsChanged,
        HasInvoice = HasInvoiceHasChanged,
        HasWaitingList = HasWaitingListChanged

    }

    public struct SendSMSResult
    {
        public System.Windows.Forms.DialogResult dialogResult;
        public System.Collections.ArrayList smsList;
    }


}
