/*
 * Holds one text message as a mutable record: ids tying it to a booking, customer, employee,
 * business, user and text, its text and receivers, its times from creation to expiry, and its
 * type, status, reply requirement and result. Change tracking lives in SMSDirty, which the message
 * setters raise and which callers can clear after saving. Clone gives a member-by-member copy that
 * keeps the current dirty, delete and validity state.
 */
using System;
using System.ServiceModel;

namespace OPUS.Data.Main
{
    /// <summary>
    /// A text message with its scheduling, status and change tracking. Setting any message field
    /// marks it dirty. Delete, ValidRallavikSMS and ToUnverifiedGuardian do not.
    /// </summary>
    public class DataSMS
    {
        /// <summary>
        /// The int and long ids default to 0 and the DateTime fields to DateTime.MinValue, so a
        /// time that was never set reads as that minimum value rather than as null.
        /// </summary>
        private int _smsID;
        private long _smsBookingID;
        private DateTime _smsCreated;
        private DateTime _smsScheduled;
        private DateTime _smsSent;
        private DateTime _smsExpire;
        private DateTime _smsReceived;
        /// <summary>
        /// Unlike the record classes, these string fields have no initializer and read null until
        /// set.
        /// </summary>
        private string _smsText;
        private string _smsReceivers;
        private OPUS.Main.SMS_Type _smsType;
        private DateTime _activityStart;
        private DateTime _activityEnd;
        private int _smsEmployee_ID;
        private int _smsCustomer_ID;
        private int _smsBusiness_ID;
        private int _smsUser_ID;
        private int _smsText_ID;
        private OPUS.Main.SMS_RequireReply _smsRequiresReply;
        private string _smsSender;
        private string _smsReceivedText;
        private OPUS.Main.SMS_Status _smsStatus;
        private bool _smsDirty;
        private bool _delete = false;
        private string _smsResult;


        /// <summary>
        /// Starts true, so a new message counts as valid until a caller clears the flag.
        /// </summary>
        private bool _validRallavikSMS = true;
        /// <summary>
        /// Starts at -1 rather than the 0 the other ids default to; assigning through ExternalID
        /// marks the message dirty.
        /// </summary>
        private long _externalId = -1;

        public DataSMS()
        {
        }

        #region Properties

        /// <summary>
        /// MemberwiseClone copies every field, including _smsDirty and _delete, so a clone of a
        /// dirty message is dirty too; the string fields are shared references, which is harmless
        /// because strings cannot change.
        /// </summary>
        public DataSMS Clone()
        {
            return (DataSMS)this.MemberwiseClone();
        }

        public string SMSResult
        {
            get { return _smsResult; }
            // The setter assigns the field and then raises the flag even when the new value equals
            // the old one, so writing back an unchanged value still marks the message dirty.
            set { _smsResult = value; SMSDirty = true; }
        }

        public DateTime SMSCreated
        {
            get { return _smsCreated; }
            set { _smsCreated = value; SMSDirty = true; }
        }

        /// <summary>
        /// The only setter that can clear the flag; setting it to false does not undo any field
        /// change.
        /// </summary>
        public bool SMSDirty
        {
            get { return _smsDirty; }
            set { _smsDirty = value; }
        }

        /// <summary>
        /// A plain flag with no dirty marking, so flagging a message for deletion does not by
        /// itself make it look changed.
        /// </summary>
        public bool Delete
        {
            get { return _delete; }
            set { _delete = value; }
        }

        public DateTime SMSReceived
        {
            get { return _smsReceived; }
            set { _smsReceived = value; SMSDirty = true; }
        }

        public OPUS.Main.SMS_Status SMSStatus
        {
            get { return _smsStatus; }
            set { _smsStatus = value; SMSDirty = true; }
        }

        public long SMSBookingID
        {
            get { return _smsBookingID; }
            set { _smsBookingID = value; SMSDirty = true; }
        }

        public int SMSID
        {
            get { return _smsID; }
            // The id is handled like any other field: setting it, for example while loading, marks
            // the message dirty, so a loader has to reset SMSDirty to false afterwards if it wants
            // a clean object.
            set { _smsID = value; SMSDirty = true; }
        }

        public bool ValidRallavikSMS
        {
            get { return _validRallavikSMS; }
            set { _validRallavikSMS = value; }
        }

        // The same flag under the name 032's SMS and 055's frmBooking use.
        public bool ValidOpusSMS
        {
            get { return _validRallavikSMS; }
            set { _validRallavikSMS = value; }
        }

        public string SMSReceivedText
        {
            get { return _smsReceivedText; }
            set { _smsReceivedText = value; SMSDirty = true; }
        }

        public DateTime SMSExpire
        {
            get { return _smsExpire; }
            set { _smsExpire = value; SMSDirty = true; }
        }

        public string SMSSender
        {
            get { return _smsSender; }
            set { _smsSender = value; SMSDirty = true; }
        }

        public OPUS.Main.SMS_RequireReply SMSRequiresReply
        {
            get { return _smsRequiresReply; }
            set { _smsRequiresReply = value; SMSDirty = true; }
        }

        public int SMSText_ID
        {
            get { return _smsText_ID; }
            set { _smsText_ID = value; SMSDirty = true; }
        }

        public int SMSCustomer_ID
        {
            get { return _smsCustomer_ID; }
            set { _smsCustomer_ID = value; SMSDirty = true; }
        }

        public int SMSEmployee_ID
        {
            get { return _smsEmployee_ID; }
            set { _smsEmployee_ID = value; SMSDirty = true; }
        }

        public int SMSBusiness_ID
        {
            get { return _smsBusiness_ID; }
            set { _smsBusiness_ID = value; SMSDirty = true; }
        }

        public int SMSUser_ID
        {
            get { return _smsUser_ID; }
            set { _smsUser_ID = value; SMSDirty = true; }
        }

        public DateTime ActivityStart
        {
            get { return _activityStart; }
            set { _activityStart = value; SMSDirty = true; }
        }

        public DateTime ActivityEnd
        {
            get { return _activityEnd; }
            set { _activityEnd = value; SMSDirty = true; }
        }

        public OPUS.Main.SMS_Type SMSType
        {
            get { return _smsType; }
            set { _smsType = value; SMSDirty = true; }
        }

        public string SMSReceivers
        {
            get { return _smsReceivers; }
            set { _smsReceivers = value; SMSDirty = true; }
        }

        public string SMSText
        {
            get { return _smsText; }
            set { _smsText = value; SMSDirty = true; }
        }

        public DateTime SMSScheduled
        {
            get { return _smsScheduled; }
            set { _smsScheduled = value; SMSDirty = true; }
        }

        public DateTime SMSSent
        {
            get { return _smsSent; }
            set { _smsSent = value; SMSDirty = true; }
        }

        /// <summary>External id for an sms.</summary>
        public long ExternalID
        {
            get { return _externalId;} 
            set { _externalId = value; SMSDirty = true; }
        }

        public bool ToUnverifiedGuardian { get; set; }

        #endregion
    }
}
