/*
 * Builds, schedules, saves and checks SMS messages for a business through the main web service.
 * Settings and text templates are read per business, and the Setup methods turn them into DataSMS
 * items for bookings, recalls, cancellations and payment links. SetupSMSText fills the tag
 * placeholders in a template, ScheduleSMS sets send and expiry times, and CheckMobile normalises
 * phone numbers to a + and country-code form. Saved SMS get a Blowfish-encrypted checksum, and
 * IsOpusSMS compares it with a freshly computed one before an SMS is edited or deleted. Most
 * writes and all text building do nothing unless the cached State is Enabled, and the guardian
 * methods decide which guardian and patient numbers get a copy of each message.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Linq;
using System.ServiceModel;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Crypto;
using OPUS.BusinessLogic;
using static OPUS.BusinessLogic.Facade;

namespace OPUS.UI.Main
{
  /// <summary>   
  /// Summary description for SMS
  /// </summary>
  public class SMS : OPUS.UI.General.BaseUI
  {
    /// <summary>
    /// Cached singleton used here for web service calls, audit records and the guardian setting;
    /// other methods call OpusGlobal.Instance() directly for the same services.
    /// </summary>
    OpusGlobal _opusGlobal = OpusGlobal.Instance();
    
    /// <summary>
    /// Key passed to Blowfish.Encrypt and Blowfish.Decrypt for every SMS checksum. Changing it
    /// means stored OpusChrypto values no longer decrypt to the checksum the service computes, so
    /// IsOpusSMS would reject existing messages.
    /// </summary>
    public const string strChryptoKey = "<CHRYPTO_KEY_PLACEHOLDER>";
    internal const string strChryptoIDKey = "<CHRYPTO_ID_KEY_PLACEHOLDER>";
    /// <summary>
    /// Cached SMS state. The value 0 means not yet determined, and it makes the State getter run
    /// TestSMS.
    /// </summary>
    private SMS_State _state;
    /// <summary>
    /// SMS text templates of one business, one row per SMS type. The business constructor loads
    /// them, or SetupSMSText loads them lazily. The set is null after the parameterless
    /// constructor.
    /// </summary>
    private DataSet _dsSMSTexts;
    /// <summary>
    /// SMS settings of the business passed to the constructor. Only that constructor fills this
    /// field, so the Setup methods that read it need an instance built with a business ID.
    /// </summary>
    private DataSet _dsSMSSettings;
    /// <summary>
    /// Set by IsServiceStateOK when the SMS service looks stalled or its gateway failed. Nothing in
    /// this class resets it to false, so IsFailed stays true for the rest of this instance's life.
    /// </summary>
    private bool _failed;
    /// <summary>
    /// Per-patient answer to the unverified-guardian question, keyed by patient ActorID.
    /// GetGuardianMobileNumbers uses it so it asks at most once per patient on this instance.
    /// </summary>
    private readonly Dictionary<int, bool> _sendToUnverifiedGuardians = new Dictionary<int, bool>();
    /// <summary>
    /// Maximum number of patient IDs sent in one GetGuardiansByPatientIDs call from
    /// GetUnverifiedGuardians.
    /// </summary>
    private const int GuardianFetchBatchSize = 100;

    #region Constructor
    /// <summary>
    /// Builds an instance without loading settings or texts; used for status helpers and one-off
    /// checks. Code that reads _dsSMSSettings or _dsSMSTexts on such an instance throws. The Setup
    /// methods that catch exceptions then return false or null.
    /// </summary>
    public SMS()
    {
    }

    /// <summary>
    /// Loads the business's SMS settings and text templates once, so later Setup calls for this
    /// business work from these cached sets.
    /// </summary>
    public SMS(int businessID)
    {
      _dsSMSSettings = OpusGlobal.Instance().MainWebService.GetSMSSettingsByBusinessID(businessID);
      _dsSMSTexts = OpusGlobal.Instance().MainWebService.GetSMSTextList(businessID);
    }
    #endregion

    /// <summary>
    /// Decision for guardians with unverified parental responsibility. Null means ask the user, or
    /// send without asking when asking is turned off. True or false applies that decision to every
    /// patient that has no answer cached yet in _sendToUnverifiedGuardians.
    /// </summary>
    public bool? SendToUnverifiedGuardians { get; set; }
    #region Properties
    /// <summary>
    /// The first read makes a service call through TestSMS. After that it returns the cached value
    /// until something sets it again.
    /// </summary>
    public SMS_State State
    {
      get
      {
        if (_state == 0) // 0 = not set -> check actual value 
        {
           _state = TestSMS();
        }
        return _state;
      }
      set { _state = value; }
    }
    #endregion

    #region public
    #region Methodes SMS
    /// <summary>
    ///   Method to see if SMS is possible at this moment.
    /// </summary>
    /// <returns>
    ///   SMS_State.Blocked = SMS is blocked at this moment
    ///   SMS_State.Enabled = SMS is possibel at this moment
    /// </returns>
    public SMS_State TestSMS()
    {
      // Starts from Blocked, so a missing business, a missing settings row or any UseSMS value
      // other than Enabled all end as Blocked.
      SMS_State smsState = SMS_State.Blocked;
      // With no active business (ActorID 0 or less), SMS is blocked without asking the service.
      if (OpusGlobal.Instance().ActiveBusiness.ActorID > 0)
      {
        DataSet dsSMSSettings;
        dsSMSSettings = GetSMSSettings(OpusGlobal.Instance().ActiveBusiness.ActorID);

        // Only the first settings row is read. IsServiceStateOK is the method that reports
        // duplicate rows.
        if (dsSMSSettings.Tables["SMSSettings"].Rows.Count > 0)
        {
          DataRow drSMSSettings = dsSMSSettings.Tables["SMSSettings"].Rows[0];

          SMS_State useSMS = 0;
          // A DBNull UseSMS stays 0. That is not Enabled, so the result is Blocked.
          if (drSMSSettings["UseSMS"] != global::System.DBNull.Value)
          {
            useSMS = (SMS_State)Convert.ToInt32(drSMSSettings["UseSMS"]);
          }

          if (useSMS == SMS_State.Enabled)
          {
            smsState = SMS_State.Enabled;
          }
        }
      }

      // Caches the fresh result so State can return it without another service call. Every direct
      // call to TestSMS refreshes the cache.
      State = smsState;

      return smsState;
    }
    #endregion
    #region Methodes SMS GET

    #region GetSMSBySMSID
    /// <summary>
    /// Passes the call to the service and returns its DataSet unchanged.
    /// </summary>
    public DataSet GetSMSBySMSID( int smsId )
    {
      return OpusGlobal.Instance().MainWebService.GetSMSBySMSID(smsId);
    }
    #endregion
    #region GetSMSByBookingID
    /// <summary>
    /// Get SMS by BookingID
    /// </summary>
    /// <param name="bookingID">Id of the booking</param>
    /// <returns></returns>
    public DataSet GetSMSByBookingID(long bookingID)
    {
      // Defaults to every SMS type.
      return GetSMSByBookingID(bookingID, SMS_Type.All);
    }
    public DataSet GetSMSByBookingID(long bookingID, SMS_Type smstype)
    {
      return OpusGlobal.Instance().MainWebService.GetSMSByBookingID(bookingID, smstype);
    }
    /// <summary>
    /// Moves a scheduled SMS to another booking through the service and returns the service's
    /// result as it is.
    /// </summary>
    public int RepointScheduledSmsBooking(long smsID, long newBookingID)
    {
      return OpusGlobal.Instance().MainWebService.RepointScheduledSmsBooking(smsID, newBookingID);
    }
    #endregion
    #region ConvertSMSDtaSetToArrayList
    /*   
     *   Makes an ArrayList of DataSMS from the dataset
      * @param: dsSMS
      *         Dataset with the SMS data.
      * @param: bookingID
      *         The Id of the booking.
      * @param: excludeType
      *         SMS_Type to exclude
      * @return: ArrayList of DataSMS objects
      */
    public ArrayList ConvertSMSDataSetToArrayList(DataSet dsSMS, long bookingID, SMS_Type excludeTypes)
    { 
      // Wraps the single excluded type in a list so both overloads share one filter.
      List<SMS_Type> excludeTypesList = new List<SMS_Type>() { excludeTypes };
      return this.ConvertSMSDataSetToArrayList(dsSMS, bookingID, excludeTypesList);
    }
    /// <summary>
    /// Turns each row of the "SMS" table into a DataSMS unless its Type is in excludeTypes. The
    /// given bookingID is stamped on every item, whatever booking the row came from. An empty table
    /// gives an empty list.
    /// </summary>
    public ArrayList ConvertSMSDataSetToArrayList(DataSet dsSMS, long bookingID, List<SMS_Type> excludeTypes)
   {
        ArrayList alSMS = new ArrayList();

        SMS_Type smsType = SMS_Type.All;
        foreach (DataRow drSMS in dsSMS.Tables["SMS"].Rows)
        {
          // Type is unboxed directly, so the column must hold a value that casts to SMS_Type. A
          // DBNull here would throw.
          smsType = (SMS_Type)drSMS["Type"];

          if (!excludeTypes.Contains(smsType))
          { 
            DataSMS objSMS = ConvertSMSDataRowToDataSMS( drSMS, bookingID);
            alSMS.Add(objSMS);
          }
        }
        return alSMS;
      }
    #endregion
    #endregion
    #region Methodes Data
    #region ConvertSMSDtaRow
    /// <summary>
    /// Converts datarow to dataSMS
    /// </summary>
    /// <param name="drSMS"></param>
    /// <param name="bookingID"></param>
    /// <returns></returns>
    public DataSMS ConvertSMSDataRowToDataSMS(DataRow drSMS, long bookingID)
    {
      // Maps the required columns with direct casts, so a DBNull in any of them throws
      // InvalidCastException. Optional columns are handled one by one below.
      DataSMS objSMSItem = new DataSMS()
      {
        SMSID = (int)drSMS["SMSID"],
        SMSBookingID = bookingID,
        SMSCustomer_ID = (int)drSMS["Customer_ID"],
        SMSBusiness_ID = (int)drSMS["Business_ID"],
        SMSEmployee_ID = (int)drSMS["Employee_ID"],
        SMSText = drSMS["Message"].ToString(),
        SMSReceivers = drSMS["Receiver"].ToString(),
        SMSType = (SMS_Type)drSMS["Type"],
        SMSCreated = (DateTime)drSMS["Created"],
        SMSScheduled = (DateTime)drSMS["Scheduled"],
        SMSText_ID = (int)drSMS["SMSText_ID"],
        SMSResult = drSMS["MessageLabel"].ToString(),
        SMSRequiresReply = (SMS_RequireReply)Convert.ToInt32(drSMS["RequiresReply"]),
        SMSSender = drSMS["Sender"].ToString()
      };

      // Each optional column keeps the DataSMS default when it is DBNull.
      if (drSMS["User_ID"] != DBNull.Value)
      {
        objSMSItem.SMSUser_ID = (int)drSMS["User_ID"];
      }
      if (drSMS["Expire"] != DBNull.Value)
      {
        objSMSItem.SMSExpire = (DateTime)drSMS["Expire"];
      }
      // BookingDate exists only in some result sets, so the column itself is checked before it is
      // read.
      if (drSMS.Table.Columns.Contains("BookingDate") && drSMS["BookingDate"] != DBNull.Value)
      {
        objSMSItem.ActivityStart = (DateTime)drSMS["BookingDate"];
      }

      if (drSMS["Sent"] != DBNull.Value)
      {
        objSMSItem.SMSSent = (DateTime)drSMS["Sent"];
      }

      // A missing reply text becomes an empty string. ConvertSMSDataSMSToDataRow turns an empty
      // text back into DBNull, so the value round-trips.
      if (drSMS["ReceivedText"] != DBNull.Value)
      {
        objSMSItem.SMSReceivedText = drSMS["ReceivedText"].ToString();
      }
      else
      {
        objSMSItem.SMSReceivedText = "";
      }
      if (drSMS["Received"] != DBNull.Value)
      {
        objSMSItem.SMSReceived = (DateTime)drSMS["Received"];
      }
      if (drSMS["Status"] != DBNull.Value)
      {
        objSMSItem.SMSStatus = (SMS_Status)Convert.ToInt32(drSMS["Status"]);
      }

      // Check OPUSCrypto
      if (!IsOpusSMS((int)drSMS["SMSID"], DecryptSMS((byte[])drSMS["OpusChrypto"])))
      {
        // The stored OpusChrypto bytes are decrypted and compared with a checksum the service
        // computes now. On a mismatch the item is flagged invalid; otherwise ValidOpusSMS keeps
        // its DataSMS default. An SMS with ID 0 always passes.
        objSMSItem.ValidOpusSMS = false;
      }
      // Freshly loaded items start clean, and callers mark them dirty when they change them.
      objSMSItem.SMSDirty = false;

      return objSMSItem;
    }
    #endregion
    #region ConvertSMSDataSMSToDataRow
    /// <summary>
    /// Copies every DataSMS field into the given row and returns the same row. A default DateTime
    /// for Expire, Sent or Received, and an empty or null ReceivedText, are written as DBNull. That
    /// way unset values survive a round trip through ConvertSMSDataRowToDataSMS.
    /// </summary>
    public DataRow ConvertSMSDataSMSToDataRow(DataRow drSMS, DataSMS objSMSItem)
    {
      drSMS["SMSID"] = objSMSItem.SMSID;
      drSMS["Business_ID"] = objSMSItem.SMSBusiness_ID;
      drSMS["Employee_ID"] = objSMSItem.SMSEmployee_ID;
      drSMS["User_ID"] = objSMSItem.SMSUser_ID;
      drSMS["Customer_ID"] = objSMSItem.SMSCustomer_ID;
      drSMS["Message"] = objSMSItem.SMSText;
      drSMS["Receiver"] = objSMSItem.SMSReceivers;
      drSMS["Type"] = objSMSItem.SMSType;
      drSMS["Created"] = objSMSItem.SMSCreated;
      drSMS["Scheduled"] = objSMSItem.SMSScheduled;
      drSMS["SMSText_ID"] = objSMSItem.SMSText_ID;
      drSMS["MessageLabel"] = objSMSItem.SMSResult;
      drSMS["RequiresReply"] = objSMSItem.SMSRequiresReply;
      drSMS["Sender"] = objSMSItem.SMSSender;
      drSMS["Status"] = objSMSItem.SMSStatus;

      if (objSMSItem.SMSExpire != default(DateTime))
      {
        drSMS["Expire"] = objSMSItem.SMSExpire;
      }
      else
      {
        drSMS["Expire"] = System.DBNull.Value;
      }
      if (objSMSItem.SMSSent != default(DateTime))
      {
        drSMS["Sent"] = objSMSItem.SMSSent;
      }
      else
      {
        drSMS["Sent"] = System.DBNull.Value;
      }
      if (objSMSItem.SMSReceivedText != null && objSMSItem.SMSReceivedText.Length > 0)
      {
        drSMS["ReceivedText"] = objSMSItem.SMSReceivedText;
      }
      else
      {
        drSMS["ReceivedText"] = System.DBNull.Value;
      }
      if (objSMSItem.SMSReceived != default(DateTime))
      {
        drSMS["Received"] = objSMSItem.SMSReceived;
      }
      else
      {
        drSMS["Received"] = System.DBNull.Value;
      }

      return drSMS;
    }
    #endregion
    #endregion
    #region Methodes Check
    /// <summary>
    /// Reads the business's reminder handling mode from the service. HandleCreateSMS switches on
    /// the returned value.
    /// </summary>
    public SMS_HandleSMSReminder HandleSMSReminder(int businessID)
    {
      return OpusGlobal.Instance().MainWebService.GetHandleSMSReminder(businessID);
    }
    /// <summary>
    /// Method to check if a mobilephone number is valid.
    /// The number is converted to international format (+ and dialing code).
    /// Returns false and a message if the number is invalid.
    /// </summary>
    public bool CheckMobile(ref string strPhone, ref string strMsg)
    {
      // Any exception while parsing is swallowed and reported as an invalid number, and strMsg is
      // not set.
      try
      {        
        string strDig;
        strPhone = strPhone.Trim();
        // Input shorter than two characters is cleared so the caller is not left with a partial
        // number.
        if (strPhone.Length < 2)
        {
          strPhone = "";
          strMsg = OPUS.UI.Main.Properties.Resources.SMS_ErrMsg_NoValidNumber;
          return false;
        }
        // International form: a leading + or 00 means the digits already start with a country
        // code. Example: "+46 070 123 45 67" gives "460701234567". CheckLeadingZeroOperator then
        // drops the 0 after 46, and the result is "+46701234567".
        if (strPhone.Substring(0, 1) == "+" || (strPhone.Substring(0, 2) == "00"))
        {
          strDig = TruncateToNumbersOnlyAndRemoveLeadingZeros(strPhone, true);
          if (!CheckLenMobil(strDig, ref strMsg))
          {
            // Overwrites the digit-count message set by CheckLenMobil with the generic
            // invalid-number text.
            strMsg = Properties.Resources.SMS_ErrMsg_NoValidNumber;
            return false;
          }
          strDig = CheckLeadingZeroOperator(strDig);
        }
        else
        {
          // National form: leading zeros are stripped and the app country's code is put in front.
          // Example with Sweden: "070-123 45 67" gives "701234567", then "46701234567", returned
          // as "+46701234567".
          strDig = TruncateToNumbersOnlyAndRemoveLeadingZeros(strPhone, true);
          if (!CheckLenMobil(strDig, ref strMsg))
          {
            strMsg = Properties.Resources.SMS_ErrMsg_NoValidNumber;
            return false;
          }
          strDig = CheckDialingCode(strDig);
        }
        // The ref parameter gets the normalised number only on success. After a length failure it
        // keeps the trimmed input.
        strPhone = "+" + strDig;
        return true;
      }
      catch
      {
        return false;
      }
    }

    // Method to clear a text of invalid signs. Only digits are left.
    public string TruncateToNumbersOnlyAndRemoveLeadingZeros(string strText, bool bNoLeadingZero)
    {
      string strChar;
      string strDigits = "";
      int intLen;
      // Walks the trimmed text one character at a time and keeps only ASCII digits, so spaces,
      // dashes, + and letters are dropped. For example, " +46 (0)70-1" gives "460701".
      strText = strText.Trim();
      intLen = strText.Length;
      for (int intI = 1; intI <= intLen; intI++)
      {
        strChar = strText.Substring(intI - 1, 1);
        if (Regex.IsMatch(strChar, "[0-9]"))
        {
          strDigits = strDigits + strChar;
        }
      }
      // With bNoLeadingZero, zeros are removed from the front until a non-zero digit appears.
      // "00470" becomes "470", and an all-zero input becomes an empty string.
      if (bNoLeadingZero)
      {
        if (strDigits.Length > 0)
        {
          bool isClear = false;
          while (!isClear && strDigits.Substring(0, 1) == "0")
          {
            strDigits = strDigits.Remove(0, 1);
            if (strDigits.Length == 0)
            {
              isClear = true;
            }
          }
        }
      }
      return strDigits;
    }
    // Check the length of the mobile number
    public bool CheckLenMobil(string strMobil, ref string strMsg)
    {
      bool Ok = true;

      // Fewer than eight digits after cleaning fails; there is no upper limit. Example: "1234567"
      // fails, "12345678" passes.
      if (strMobil.Length < 8) // Fewer digits than 8, invalid phone number
      {
        Ok = false;
        strMsg = Properties.Resources.frmSMS_digits;
      }
      return Ok;
    }

    public string CheckLeadingZeroOperator(string strPhone)
    {
      // Tries the Nordic codes in the order Sweden, Finland, Norway, Denmark, Iceland. At the
      // first code that starts the number, one 0 right after it is removed and the search stops.
      // Example: "3580401234567" matches Finland and becomes "358401234567". A number matching no
      // code is returned unchanged.
      string strCopArea = "";
      int intLen;
      for (short intI = 0; intI <= 4; intI++)
      {
        switch (intI)
        {
          case 0:
            strCopArea = GetDialingCode(OpusCountry.Sweden);
            break;
          case 1:
            strCopArea = GetDialingCode(OpusCountry.Finland);
            break;
          case 2:
            strCopArea = GetDialingCode(OpusCountry.Norway);
            break;
          case 3:
            strCopArea = GetDialingCode(OpusCountry.Denmark);
            break;
          case 4:
            strCopArea = GetDialingCode(OpusCountry.Iceland);
            break;
        }
        intLen = strCopArea.Length;
        if (intLen > 0)
        {
          // Substring needs the number to be longer than the code. CheckMobile makes sure there
          // are at least eight digits before calling this.
          if ((strPhone.Substring(0, intLen) == strCopArea))
          {
            if ((strPhone.Substring(intLen, 1) == "0"))
            {
              strPhone = strPhone.Remove(intLen, 1);
            }
            break;
          }
        }
      }

      return strPhone;
    }

    // Add the dialing code of the actual country to the mobile number
    public string CheckDialingCode(string strPhone)
    {
      // Uses the application's country. For a country GetDialingCode does not know, the prefix is
      // empty and the number comes back unchanged.
      strPhone = GetDialingCode(OpusGlobal.Instance().App.Country) + strPhone;

      return strPhone;
    }

    // Get the dialing code for the country
    public string GetDialingCode(OpusCountry country)
    {
      // Only the five Nordic countries have a code. Any other country gives an empty string.
      string strPhoneCode = "";
      if (country == OpusCountry.Norway)
      {
        strPhoneCode = "47"; // Norway
      }
      else if ((country == OpusCountry.Sweden))
      {
        strPhoneCode = "46"; // Sweden
      }
      else if ((country == OpusCountry.Denmark))
      {
        strPhoneCode = "45"; // Denmark
      }
      else if ((country == OpusCountry.Finland))
      {
        strPhoneCode = "358"; // Finland
      }
      else if ((country == OpusCountry.Iceland))
      {
        strPhoneCode = "354"; // Iceland
      }

      return strPhoneCode;
    }

    /// <summary>   
    /// description: Rule for SMS in leaf normally when creating a new booking 
    /// If SMS is used only to patient that wants SMS the request parameter patientWantsSms should be true 
    /// else the parameter patientWantsSms should be false
    /// If SMS are automatically replaced when deleting booking the parameter droppedBookingHasSms replaces the parameter patientWantsSms
    /// </summary>
    public bool HandleCreateSMS(string mobile, bool patientWantsSMS, bool droppedBookingHasSms = false)
    {
      // Returns true only when SMS is enabled, the business's reminder mode allows an SMS in this
      // case, and the mobile number passes CheckMobile. The normalised number is not handed back,
      // because mobile is a value parameter.
      bool result = false;
      // TestSMS makes a fresh service call and refreshes State.
      if (TestSMS() == SMS_State.Enabled)
      {
        SMS_HandleSMSReminder handleReminderSMS = HandleSMSReminder(OpusGlobal.Instance().ActiveBusiness.ActorID);
        string strMsg = "";

        // Any mode not listed below leaves the result false.
        switch (handleReminderSMS)
        {
          // Without reminder handling, a valid number is enough.
          case SMS_HandleSMSReminder.NoReminderSMSHandling:
            if (CheckMobile(ref mobile, ref strMsg))
            {
              result = true;
            }
            break;
          // In this mode the patient's own SMS preference decides.
          case SMS_HandleSMSReminder.ReminderSMSHandlingUseObservationSettingOnPatient:
            if (patientWantsSMS)
            {
              if (CheckMobile(ref mobile, ref strMsg))
              {
                result = true;
              }
            }
            break;

          // In override mode, only a deleted booking that had an SMS leads to a new one.
          case SMS_HandleSMSReminder.ReminderSMSHandlingOverrideObservationSettingOnPatient:
            if (droppedBookingHasSms)
            {
              if (CheckMobile(ref mobile, ref strMsg))
              {
                result = true;
              }
            }
            break;
        }
      }
      return result;
    }
    #endregion
    #region Methodes setup
    /// <summary>
    /// Method to Update a SMS
    /// dsSMS.Tables["SMS"] is where the SMS is to be updated
    /// </summary>
    /// <param name="dsSMS"></param>
    /// <param name="objSMS"></param>
    /// <returns></returns>
    public int UpdateSMS(DataSet dsSMS, DataSMS objSMS)
    {
      // Return values: 0 when SMS is not enabled or the SMS was already sent or answered; 2 when
      // an existing SMS fails the checksum check; -1 when the user declines to save an expired
      // SMS; 1 after saving. Only the last path writes anything.
      if (State != SMS_State.Enabled) // Sanity check
      {
        return 0;  // SMS not possible to save
      }

      // Rules
      // Update SMS
      //     MUST NOT be SMS_Status Sent
      // Check OpusSMS
      //     MUST be OpusSMS      
      if (this.GetSMSStatus(objSMS.SMSID, SMS_Status.Sent) == SMS_Status.Sent)
      {
        // GetSMSStatus reports Answered as Sent for this test, so replied messages cannot be
        // edited either.
        UserMessage.ShowWarning(Resources.frmSMS_editSentSMS);
        return 0;
      }

      // Check if SMSID > 0 and is a valid SMS. If it is not valid it shouldn't be saved
      if (objSMS.SMSID > 0)
      {
        // An empty checksum makes IsOpusSMS fetch and decrypt the stored one.
        if (IsOpusSMS(objSMS.SMSID, "") == false)
        {
          ShowMessageNoneOpusSMS(false);
          return 2;
        }
      }

      // If SMS was set after expired date and status is not cancelled a question is asked
      if (objSMS.SMSStatus != SMS_Status.Cancelled)
      {
        // ValidSchedule is false when the expiry is not strictly later than now. An SMS with no
        // expiry set (default DateTime) therefore also triggers the question.
        if (!this.ValidSchedule(objSMS.SMSExpire, DateTime.Now))
        {
          if (DialogResult.No == UserMessage.ShowWarningQuestion(Resources.frmSMS_sendExpiredSMS + "\r\n\r\n" + GetString("ResText_MsgContinue","Do you want to continue?", false)))
          {
            // Returns -1 to tell the caller the user cancelled; nothing has been written.
            return -1;
          }
        }
      }         

      // Add SMS         
      // Find row for the SMS in the datatable, update else add
      DataRow drSMS;
      // Looks for an existing row with this SMSID in the caller's dataset. Negative temporary IDs
      // such as "SMSID = -3" work in the filter as well.
      DataRow[] drSMSChange = dsSMS.Tables["SMS"].Select("SMSID = " + objSMS.SMSID);
      if (drSMSChange.Length > 0)
      {
        drSMS = drSMSChange[0];
      }
      else
      {
        // NewRow only creates a detached row with the table's schema; it is added to the table
        // further down.
        drSMS = dsSMS.Tables["SMS"].NewRow();
      }

      drSMS = ConvertSMSDataSMSToDataRow(drSMS, objSMS);

      // Add Ny Rad
      if (drSMSChange.Length == 0)
      {
        dsSMS.Tables["SMS"].Rows.Add(drSMS);

        // Existing SMS is marked as modified
        if (objSMS.SMSID > 0)
        {
          // An SMS with a real ID that was not in this dataset is changed from Added to Modified,
          // so the save updates it instead of inserting a copy.
          drSMS.AcceptChanges();
          drSMS.SetModified();
        }

        // Add Link-table,  SMS-Booking only when it is a new sending (sending many sms, because of several reminders at the same booking)
        if (objSMS.SMSBookingID != 0 && objSMS.SMSID <= 0)
        {
          // The link row carries the same temporary SMSID as the new SMS row, which ties the two
          // together in this dataset before the save.
          DataRow drBookingSMS = dsSMS.Tables["lnkBookingSMS"].NewRow();
          drBookingSMS["Booking_ID"] = objSMS.SMSBookingID;
          drBookingSMS["SMS_ID"] = objSMS.SMSID;
          dsSMS.Tables["lnkBookingSMS"].Rows.Add(drBookingSMS);
        }
      }

      // The service's returned dataset replaces the local one, so every ID read below comes from
      // the saved data. The checksum is then encrypted for the SMS in the first row of the
      // returned SMS table, so that row must be the one just saved.
      dsSMS = _opusGlobal.MainWebService.UpdateSMSToSource(dsSMS, false);

      // Kryptera och spara i Datasetet och databasen....
      EncryptSMS((int)dsSMS.Tables["SMS"].Rows[0]["SMSID"]);

      // Add audit
      if (objSMS.SMSCustomer_ID == 0)
      {
        // The audit text separates insert from update by the incoming SMSID: zero or negative
        // means a new SMS. The ID written to the audit is the saved one.
        if (objSMS.SMSID <= 0)
        {
          _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.SMSCustomer_ID, AuditTable.SMS, (int)dsSMS.Tables["SMS"].Rows[0]["SMSID"], 0, AuditType.System, AuditEvent.SMSInsert, AuditSeverity.Low, "Insert SMS not patient", false));
        }
        else
        {
          _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.SMSCustomer_ID, AuditTable.SMS, (int)dsSMS.Tables["SMS"].Rows[0]["SMSID"], 0, AuditType.System, AuditEvent.SMSUpdate, AuditSeverity.Low, "Update SMS not patient", false));
        }
      }
      else
      {
        if (objSMS.SMSID <= 0)
        {
          _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.SMSCustomer_ID, AuditTable.SMS, (int)dsSMS.Tables["SMS"].Rows[0]["SMSID"], 0, AuditType.System, AuditEvent.SMSInsert, AuditSeverity.Low, "Insert SMS PatientID " + objSMS.SMSCustomer_ID.ToString(), false));
        }
        else
        {
          _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.SMSCustomer_ID, AuditTable.SMS, (int)dsSMS.Tables["SMS"].Rows[0]["SMSID"], 0, AuditType.System, AuditEvent.SMSUpdate, AuditSeverity.Low, "Update SMS PatientID " + objSMS.SMSCustomer_ID.ToString(), false));
        }

        // A new SMS to a guardian whose parental responsibility is unverified gets a second,
        // higher-severity audit record that names the receiver.
        if (objSMS.SMSID <= 0 && objSMS.ToUnverifiedGuardian)
        {
          AuditSMSToUnverifiedGuardian(objSMS, (int)dsSMS.Tables["SMS"].Rows[0]["SMSID"]);
        }
      }

      objSMS.SMSDirty = false;
      return 1;
    }

    /// <summary>
    /// Records the guardian SMS at Average severity. The patient ID and receiver mobile go into the
    /// event text, and the ID is the one the save assigned.
    /// </summary>
    private void AuditSMSToUnverifiedGuardian(OPUS.Data.Main.DataSMS sms, int smsID)
    {
      string eventText = "Insert SMS to guardian with unverified parental responsibility PatientID "
        + sms.SMSCustomer_ID + ", mobile " + sms.SMSReceivers;
      _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(sms.SMSEmployee_ID, sms.SMSBusiness_ID, sms.SMSCustomer_ID, AuditTable.SMS, smsID, 0, AuditType.System, AuditEvent.SMSInsertGuardian, AuditSeverity.Average, eventText, false));
    }

    /// <summary>
    /// Method to create many SMS
    /// dsSMS.Tables["SMS"] is where the SMS are added
    /// </summary>
    /// <param name="dsSMS"></param>
    /// <param name="arrSMS"></param>
    /// <returns></returns>
    public int CreateSMSForMultiPatient(DataSet dsSMS, ArrayList arrSMS)
    {
      // Returns 0 when SMS is disabled; otherwise the number of rows in the returned SMS table
      // after saving. Every item must carry a unique temporary SMSID (the static UpdateSMS uses
      // -1, -2, ...), because the audit step below matches saved rows by it.
      if (State != SMS_State.Enabled) // Sanity check
      {
        return 0;  // SMS not possible to save
      }

      // Loop through all SMS            
      
      foreach (DataSMS objSMSItem in arrSMS)
      {
        // Add SMS         
        DataRow drSMS = dsSMS.Tables["SMS"].NewRow();
        // Every item gets a new row plus a link row to its booking. UpdateSMS, by contrast, links
        // only new SMS that have a booking.
        drSMS = ConvertSMSDataSMSToDataRow(drSMS, objSMSItem);
        dsSMS.Tables["SMS"].Rows.Add(drSMS);

        // Add Link-table,  SMS-Booking
        DataRow drBookingSMS = dsSMS.Tables["lnkBookingSMS"].NewRow();
        drBookingSMS["Booking_ID"] = objSMSItem.SMSBookingID;
        drBookingSMS["SMS_ID"] = objSMSItem.SMSID;

        dsSMS.Tables["lnkBookingSMS"].Rows.Add(drBookingSMS);
      }

      dsSMS = _opusGlobal.MainWebService.UpdateSMSToSource(dsSMS, true);

      // Add audit
      int smsId;
      // Each item is matched to the saved row whose Original SMSID equals the item's temporary ID
      // and whose current SMSID differs from it. That current value is the ID the save assigned.
      // Without a match, smsId stays 0.
      foreach (DataSMS objSMSItem in arrSMS)
      {
        smsId = 0;
        foreach (DataRow row in dsSMS.Tables["SMS"].Rows)
        {
          // find the saved row that had the temporary SMSID of objSMSItem
          if (objSMSItem.SMSID == (int)row["SMSID", DataRowVersion.Original])
          {
            if ((int)row["SMSID"] != (int)row["SMSID", DataRowVersion.Original])
            {
              smsId = (int)row["SMSID"];
              break;
            }
          }
        }

        // Audit records use the matched ID. The unverified-guardian record is written only for new
        // items that found a match.
        if (smsId != 0 && objSMSItem.SMSCustomer_ID == 0)
        {
          if (objSMSItem.SMSID <= 0)
          {
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMSItem.SMSEmployee_ID, objSMSItem.SMSBusiness_ID, objSMSItem.SMSCustomer_ID, AuditTable.SMS, smsId, 0, AuditType.System, AuditEvent.SMSInsert, AuditSeverity.Low, "Insert SMS not patient", false));
          }
          else
          {
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMSItem.SMSEmployee_ID, objSMSItem.SMSBusiness_ID, objSMSItem.SMSCustomer_ID, AuditTable.SMS, smsId, 0, AuditType.System, AuditEvent.SMSUpdate, AuditSeverity.Low, "Update SMS not patient", false));
          }
        }
        else
        {
          if (objSMSItem.SMSID <= 0)
          {
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMSItem.SMSEmployee_ID, objSMSItem.SMSBusiness_ID, objSMSItem.SMSCustomer_ID, AuditTable.SMS, smsId, 0, AuditType.System, AuditEvent.SMSInsert, AuditSeverity.Low, "Insert SMS PatientID " + objSMSItem.SMSCustomer_ID.ToString(), false));
          }
          else
          {
            _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(objSMSItem.SMSEmployee_ID, objSMSItem.SMSBusiness_ID, objSMSItem.SMSCustomer_ID, AuditTable.SMS, smsId, 0, AuditType.System, AuditEvent.SMSUpdate, AuditSeverity.Low, "Update SMS PatientID " + objSMSItem.SMSCustomer_ID.ToString(), false));
          }

          if (objSMSItem.SMSID <= 0 && objSMSItem.ToUnverifiedGuardian && smsId != 0)
          {
            AuditSMSToUnverifiedGuardian(objSMSItem, smsId);
          }
        }

        smsId = 0;
      }

      // Calc ControlSum after insert
      dsSMS.AcceptChanges();
      // AcceptChanges just before this loop makes every row Unchanged, so the OpusChrypto writes
      // here are the only pending changes handed to SaveAllSMSWithNewCheckSum. Each row's
      // controlsum, as returned by the save, is encrypted and stored as bytes with
      // Encoding.Default, the same encoding DecryptSMS reads with.
      foreach (DataRow row in dsSMS.Tables["SMS"].Rows)
      {
        row["OpusChrypto"] =
          Encoding.Default.GetBytes(Convert.ToString(Blowfish.Encrypt(strChryptoKey, row["controlsum"].ToString())));
      }

      // Save Chrypto
      _opusGlobal.MainWebService.SaveAllSMSWithNewCheckSum(dsSMS);

      // Counts every row in the returned SMS table, not only the rows added in this call.
      return dsSMS.Tables["SMS"].Rows.Count;
    }


    public bool IsOpusSMS( int smsID, string checkSum )
    {
      // ID 0 has nothing stored yet and counts as valid.
      if (smsID == 0)
      {
        return true;
      }
      bool opusSMS = false;

      string strCheckSum = checkSum;

      // If no checkSum is sent check with the one saved
      if (strCheckSum == "")
      {
        // An empty checkSum means the caller has none, so the stored encrypted checksum is fetched
        // and decrypted instead.
        strCheckSum = DecryptSMS(_opusGlobal.MainWebService.GetSavedCheckSum(smsID));
      }

      // The service recomputes the checksum from the current data. Any change since the checksum
      // was stored makes the two strings differ, and the SMS is then treated as invalid.
      string strNewCheckSum = Convert.ToString(_opusGlobal.MainWebService.GetNewCheckSum(smsID));
      if (strCheckSum == strNewCheckSum)
      {
        opusSMS = true;
      }

      return opusSMS;
    }
    #region DecryptSMS
    /// <summary>
    /// Reverses the storage step: the bytes are read back to text with Encoding.Default and
    /// Blowfish-decrypted with strChryptoKey. EncryptSMS, CreateSMSForMultiPatient and this method
    /// must keep using the same encoding and key.
    /// </summary>
    internal string DecryptSMS(byte[] cryptedText)
    {
      string strCheckSum = System.Text.Encoding.Default.GetString(cryptedText);
      return Blowfish.Decrypt(strChryptoKey, strCheckSum);
    }
    #endregion
    #region EncryptSMS
    /// <summary>
    /// Runs only when SMS is enabled. It asks the service for the current checksum of the SMS,
    /// encrypts its decimal text with strChryptoKey, and stores the bytes on that SMS. It returns
    /// the service's result, or 0 when SMS is not enabled.
    /// </summary>
    private int EncryptSMS(int smsID)
    {
      if (State == SMS_State.Enabled)
      {
        int intCheckSum = _opusGlobal.MainWebService.GetNewCheckSum(smsID);

        string strCheckSumCrypt = Blowfish.Encrypt(strChryptoKey, Convert.ToString(intCheckSum));

        return _opusGlobal.MainWebService.AddChryptoToSMS(System.Text.Encoding.Default.GetBytes(strCheckSumCrypt), smsID);
      }
      return 0;
    }
    #endregion
    #region SetupSMSBooking
    /// <summary>
    /// Setup SMS from a booking
    /// </summary>
    /// <param name="bookingID"></param>
    /// <param name="customerID"></param>
    /// <param name="employeeID"></param>
    /// <param name="businessID"></param>
    /// <param name="activityStart"></param>
    /// <param name="activityEnd"></param>
    /// <param name="overrideHoursToSend"></param>
    /// <param name="smsTypes">Provide types to filter setup sms types</param>
    /// <returns></returns>
    public ArrayList SetupSMSBooking(long bookingID, int customerID, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd, decimal overrideHoursToSend, List<int> smsTypes = null)
    {
      // Builds one scheduled DataSMS per setup row returned for the business, optionally filtered
      // by smsTypes; nothing is saved. The customer's name and mobile are looked up through
      // GetCustomer for each row.
      ArrayList arrSMS = new ArrayList();
      DataSet dsSMSSetup = _opusGlobal.MainWebService.GetSMSSetupBookingByBusinessID(businessID, smsTypes);
      // The setup is fetched before this check, so a customer ID below 1 still costs one service
      // call and then returns an empty list.
      if (customerID < 1)
      {
        return arrSMS;
      }

      foreach (DataRow drSMS in dsSMSSetup.Tables["SMSSettings"].Rows)
      {
        DataSMS objSMS = new DataSMS();
        string strMsg = "";
        string strTel = "";
        
        objSMS.SMSBookingID = bookingID;
        objSMS.SMSCustomer_ID = customerID;
        objSMS.SMSEmployee_ID = employeeID;
        objSMS.SMSBusiness_ID = businessID;
        objSMS.SMSUser_ID = OpusGlobal.Instance().ActiveUser.UserID;
        objSMS.SMSType = (SMS_Type)drSMS["Type"];        
        objSMS.ActivityStart = activityStart;
        objSMS.ActivityEnd = activityEnd;
        objSMS.SMSReceivedText = "";
        objSMS.SMSResult = "";
        objSMS.SMSCreated = System.DateTime.Now;
        objSMS.SMSStatus = SMS_Status.Scheduled;

        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();

        objSMS.SMSText_ID = (int)drSMS["SMSTextID"];
        strMsg = drSMS["Text"].ToString();
        // NullToDecimal handles a DBNull hours value. For types other than PostBooking,
        // ScheduleSMS replaces a value below 0.01 with 24 hours.
        decimal decHoursToSend = OPUS.General.OpusConvertDBNull.NullToDecimal(drSMS["SendHoursBeforeAppmt"]);
        // SendWhen defaults to Immediately when the column is DBNull.
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
        if (drSMS["SendWhen"] != global::System.DBNull.Value) 
        {
          sendWhen = (SMS_SendWhen)Convert.ToInt32(drSMS["SendWhen"]);
        }


        // The hours come from the setup row unless overrideHoursToSend is non-zero.
        this.ScheduleSMS(overrideHoursToSend, decHoursToSend, (SMS_Type)Convert.ToInt32(drSMS["Type"]), sendWhen, activityStart, activityEnd, 0, ref dtmScheduled, ref dtmExpire);

        objSMS.SMSScheduled = dtmScheduled;
        objSMS.SMSExpire = dtmExpire;        
        objSMS.SMSRequiresReply = (SMS_RequireReply)Convert.ToInt32(drSMS["RequiresReply"]);
        objSMS.SMSSender = drSMS["Sender"].ToString();

        if (objSMS.SMSCustomer_ID == 0)
        {
          strMsg = "";
        }
        else
        {
          // An empty template falls back to GetDefaultSMSText, whose tags are then filled like
          // those of a stored text.
          if (strMsg.Length == 0)
          {
            strMsg = this.GetDefaultSMSText(objSMS.SMSType);
          }

          // Get the customer
          Customer objCustomer = OpusGlobal.Instance().GetCustomer(objSMS.SMSCustomer_ID).Data;

          // A customer with ActorID 0 (the lookup found nobody) keeps an empty receiver and gets
          // no names in the text.
          if (objCustomer.ActorID != 0)
          {
            strTel = objCustomer.PhoneMobile;
            strMsg = this.SetupSMSText(objCustomer.ActorID, objCustomer.FirstName, objCustomer.LastName, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType);
          }
          else
          { // Not patient phone number
            strMsg = this.SetupSMSText(objSMS.SMSCustomer_ID, "", "", objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType);
          }

          string strMsgToCheck = "";
          // Normalises strTel in place to the + and country-code form. The result is ignored, so
          // an invalid number is kept in trimmed form, or cleared when shorter than two
          // characters, and the SMS is still returned.
          this.CheckMobile(ref strTel, ref strMsgToCheck);
        }

        objSMS.SMSText = strMsg;
        objSMS.SMSReceivers = strTel;
        objSMS.SMSDirty = true;

        arrSMS.Add(objSMS);
      }
      return arrSMS;
    }
    /// <summary>
    /// Same as the overload above, but the setup dataset and the customer's names and mobile come
    /// from the caller. No service calls are made per booking, which lets the static UpdateSMS work
    /// from cached setup sets.
    /// </summary>
    public ArrayList SetupSMSBooking(DataSet dsSMSText, int bookingID, int customerID, string customerFirstName, string customerLastName, string customerMobile, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd, decimal overrideHoursToSend, bool onlyScheduledFromNow=false)
    {
      ArrayList arrSMS = new ArrayList();

      if (customerID < 1)
      {
        return arrSMS;
      }

      foreach (DataRow drSMS in dsSMSText.Tables["SMSSettings"].Rows)
      {
        DataSMS objSMS = new DataSMS();
        string strMsg = "";
        string strTel = "";

        objSMS.SMSBookingID = bookingID;
        objSMS.SMSCustomer_ID = customerID;
        objSMS.SMSEmployee_ID = employeeID;
        objSMS.SMSBusiness_ID = businessID;
        objSMS.SMSUser_ID = OpusGlobal.Instance().ActiveUser.UserID;
        objSMS.SMSType = (SMS_Type)drSMS["Type"];
        objSMS.ActivityStart = activityStart;
        objSMS.ActivityEnd = activityEnd;
        objSMS.SMSReceivedText = "";
        objSMS.SMSResult = "";
        objSMS.SMSCreated = System.DateTime.Now;
        objSMS.SMSStatus = SMS_Status.Scheduled;

        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();

        objSMS.SMSText_ID = (int)drSMS["SMSTextID"];
        strMsg = drSMS["Text"].ToString();
        decimal decHoursToSend = OPUS.General.OpusConvertDBNull.NullToDecimal(drSMS["SendHoursBeforeAppmt"]);
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
        if (drSMS["SendWhen"] != global::System.DBNull.Value)
        {
          sendWhen = (SMS_SendWhen)Convert.ToInt32(drSMS["SendWhen"]);
        }

        ScheduleSMS(overrideHoursToSend, decHoursToSend, (SMS_Type)Convert.ToInt32(drSMS["Type"]), sendWhen, activityStart, activityEnd, 0, ref dtmScheduled, ref dtmExpire);

        objSMS.SMSScheduled = dtmScheduled;
        objSMS.SMSExpire = dtmExpire;
        objSMS.SMSRequiresReply = (SMS_RequireReply)Convert.ToInt32(drSMS["RequiresReply"]);
        objSMS.SMSSender = drSMS["Sender"].ToString();

        if (customerID == 0)
        {
          strMsg = "";
        }
        else
        {
          if (strMsg.Length == 0)
          {
            strMsg = this.GetDefaultSMSText(objSMS.SMSType);
          }

          strTel = customerMobile;

          if (customerID != 0)
          {
            strMsg = this.SetupSMSText(customerID, customerFirstName, customerLastName, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType);
          }
          else
          { // Not patient phone number
            strMsg = this.SetupSMSText(customerID, "", "", objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType);
          }

          string strMsgToCheck = "";
          this.CheckMobile(ref strTel, ref strMsgToCheck);
        }

        objSMS.SMSText = strMsg;
        objSMS.SMSReceivers = strTel;
        objSMS.SMSDirty = true;

        // With onlyScheduledFromNow, items whose scheduled time is not after their creation time
        // are dropped. Example: a reminder 24 hours before a booking that starts in 10 hours would
        // be scheduled 14 hours ago, so it is skipped.
        if (onlyScheduledFromNow)
        {
          if (objSMS.SMSCreated.Ticks < objSMS.SMSScheduled.Ticks)
          {
          arrSMS.Add(objSMS);
          }
          else
          {
            continue;
          }
        }
        else
        {
          arrSMS.Add(objSMS);
        }
      }
      return arrSMS;
    }
    #endregion
    #region SetupSMSBooking
    /// <summary>
    /// Method to Setup SMS. Text and schedule of dataSMS are set from the SMS texts of the business
    /// </summary>
    /// <param name="dataSMS"></param>
    /// <param name="overrideHoursToSend"></param>
    /// <returns></returns>
    public bool SetupSMSBooking(ref DataSMS dataSMS, decimal overrideHoursToSend)
    {
      // Fills the text and schedule of an existing DataSMS from the cached templates. Returns
      // false on any exception, including on an instance built without a business ID or when
      // SMSText is null.
      try
      {
        DataView _dvSMSTexts = new DataView(_dsSMSTexts.Tables["SMSText"]);
        // Selects the template row for this SMS type; only its first row is used.
        _dvSMSTexts.RowFilter = "Type = " + ((short)dataSMS.SMSType).ToString();        

        dataSMS.SMSCreated = System.DateTime.Now;
        dataSMS.SMSStatus = SMS_Status.Scheduled;

          SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
          decimal decHoursToSend = 0;

          if (_dsSMSSettings.Tables["SMSSettings"].Rows.Count > 0)
          {
            // Check if view gets one and only one row by looking at the rows property
            if (_dvSMSTexts.Count > 0)
            {
              // An override of -1 means the hours come from the template. It is then reset to 0 so
              // ScheduleSMS does not treat it as an override. When no template row exists it stays
              // -1, and ScheduleSMS turns that into 24 hours for types other than PostBooking.
              if (overrideHoursToSend == -1)
              {
                decHoursToSend = Functions.NotDBNullDecimal(_dvSMSTexts[0]["SendHoursBeforeAppmt"]);
                overrideHoursToSend = 0;
              }
            }

            if (_dvSMSTexts.Count > 0)
            {
              // SendWhen is read only when the business has a settings row and a template exists;
              // otherwise it stays Immediately.
              sendWhen = (SMS_SendWhen)Functions.NotDBNullShort(_dvSMSTexts[0]["SendWhen"]);
            }
          }

          DateTime dtmScheduled = new DateTime();
          DateTime dtmExpire = new DateTime();

          if (dataSMS.SMSText.Length == 0)
          {
            dataSMS.SMSText = this.GetDefaultSMSText(dataSMS.SMSType);
          }

          // The six-argument SetupSMSText looks the customer up itself by ID.
          dataSMS.SMSText = SetupSMSText(dataSMS.SMSCustomer_ID, dataSMS.SMSEmployee_ID, dataSMS.SMSBusiness_ID, dataSMS.ActivityStart, dataSMS.SMSText, dataSMS.SMSType);

          this.ScheduleSMS(overrideHoursToSend, decHoursToSend, dataSMS.SMSType, sendWhen, dataSMS.ActivityStart, dataSMS.ActivityEnd, 0, ref dtmScheduled, ref dtmExpire);

          // Created and Status are set again after scheduling; only Scheduled and Expire are new
          // here.
          dataSMS.SMSCreated = System.DateTime.Now;
          dataSMS.SMSStatus = SMS_Status.Scheduled;
          dataSMS.SMSScheduled = dtmScheduled;
          dataSMS.SMSExpire = dtmExpire;          

          return true;

      }
      catch (Exception)
      {
        return false;
      }
    }
    #endregion
    #region SetupSMSRecall
    public DataSMS SetupSMSRecall(int bookingID, int customerID, string customerMobile, int employeeID, int businessID,
        DateTime activityStart, DateTime activityEnd, decimal overrideHoursToSend)
    {
      // Returns null when the customer ID is below 1, when there is no mobile and guardian SMS
      // does not apply, or on any exception, for example on an instance made with the
      // parameterless constructor.
      try
      {
        DataSMS dataSMS = new DataSMS();
        // In Norway with guardian SMS enabled, an empty patient mobile is allowed, because
        // guardians may still receive the message.
        bool sendToGuardians = OpusGlobal.Instance().App.Country == OpusCountry.Norway && _opusGlobal.IsSMSToGuardianEnabled();
        if (customerID < 1 || (customerMobile == "" && !sendToGuardians))
        {
          return null;
        }
        dataSMS.SMSBookingID = bookingID;
        dataSMS.SMSCustomer_ID = customerID;
        dataSMS.SMSEmployee_ID = employeeID;
        dataSMS.SMSBusiness_ID = businessID;
        dataSMS.SMSUser_ID = OpusGlobal.Instance().ActiveUser.UserID;
        // The mobile is stored exactly as given; CheckMobile is not applied here.
        dataSMS.SMSReceivers = customerMobile;
        dataSMS.ActivityStart = activityStart;
        dataSMS.ActivityEnd = activityEnd;
        dataSMS.SMSCreated = System.DateTime.Now;
        dataSMS.SMSStatus = SMS_Status.Scheduled;
        dataSMS.SMSType = SMS_Type.RecallCardSMS;
        dataSMS.SMSReceivedText = "";
        dataSMS.SMSResult = "";
        dataSMS.SMSDirty = true;

        decimal decHoursToSend = 0;
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
        // The RecallCardSMS template row supplies the reply flag, sender, text ID and text.
        // Without such a row these get neutral values and the default text is used.
        DataView dvSMSTexts = new DataView(_dsSMSTexts.Tables["SMSText"]);
        dvSMSTexts.RowFilter = "Type = " + ((short)dataSMS.SMSType).ToString();
        if (_dsSMSSettings.Tables["SMSSettings"].Rows.Count > 0)
        {
          // Check if view gets one and only one row by looking at the rows property
          if (dvSMSTexts.Count > 0)
          {
            if (overrideHoursToSend == -1)
            {
              decHoursToSend = Functions.NotDBNullDecimal(dvSMSTexts[0]["SendHoursBeforeAppmt"]);
              overrideHoursToSend = 0;
            }
          }

          if (dvSMSTexts.Count > 0)
          {
            sendWhen = (SMS_SendWhen)Functions.NotDBNullShort(dvSMSTexts[0]["SendWhen"]);
          }
        }
        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();

        string strMsg = "";
        if (dvSMSTexts.Count > 0)
        {
          dataSMS.SMSRequiresReply = (SMS_RequireReply)Functions.NotDBNullShort(dvSMSTexts[0]["RequiresReply"]);
          dataSMS.SMSSender = Functions.NotDBNullString(dvSMSTexts[0]["Sender"]);
          dataSMS.SMSText_ID = Functions.NotDBNullInt(dvSMSTexts[0]["SMSTextID"]);
          strMsg = Functions.NotDBNullString(dvSMSTexts[0]["Text"]);

        }
        else
        {
          dataSMS.SMSRequiresReply = 0;
          dataSMS.SMSSender = "";
          dataSMS.SMSText_ID = 0;
        }

        if (strMsg.Length == 0)
        {
          strMsg = this.GetDefaultSMSText(dataSMS.SMSType);
        }

        dataSMS.SMSText = SetupSMSText(dataSMS.SMSCustomer_ID, dataSMS.SMSEmployee_ID, dataSMS.SMSBusiness_ID, dataSMS.ActivityStart, strMsg, dataSMS.SMSType);
        this.ScheduleSMS(overrideHoursToSend, decHoursToSend, dataSMS.SMSType, sendWhen, dataSMS.ActivityStart, dataSMS.ActivityEnd, 0, ref dtmScheduled, ref dtmExpire);

        dataSMS.SMSScheduled = dtmScheduled;
        dataSMS.SMSExpire = dtmExpire;

        return dataSMS;
      }
      catch (Exception)
      {
        return null;
      }
    }
    #endregion
    #region SetupSMSCancellation
    public DataSMS SetupSMSCancellation(int bookingID, int customerID, string customerMobile, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd, decimal overrideHoursToSend)
    {
      // Returns null when the cancellation template is not in use, when no template row exists
      // (indexing row 0 throws and is caught), or on any other exception.
      try
      {
        string strTel = customerMobile;
        string strMessage = "";

        // Normalises the number. An invalid number is still used, in trimmed form.
        this.CheckMobile(ref strTel, ref strMessage);

        DataSMS dataSMS = new DataSMS();
        dataSMS.SMSBookingID = bookingID;
        dataSMS.SMSCustomer_ID = customerID;
        dataSMS.SMSEmployee_ID = employeeID;
        dataSMS.SMSBusiness_ID = businessID;
        dataSMS.SMSUser_ID = OpusGlobal.Instance().ActiveUser.UserID;
        dataSMS.SMSReceivers = strTel;
        dataSMS.ActivityStart = activityStart;
        dataSMS.ActivityEnd = activityEnd;
        dataSMS.SMSCreated = System.DateTime.Now;
        dataSMS.SMSStatus = SMS_Status.Scheduled;
        dataSMS.SMSType = SMS_Type.CancellationConfirmationSMS;
        dataSMS.SMSReceivedText = "";
        dataSMS.SMSResult = "";
        dataSMS.SMSDirty = true;

        decimal decHoursToSend = 0;
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;

        DataView dvSMSTexts = new DataView(_dsSMSTexts.Tables["SMSText"]);
        dvSMSTexts.RowFilter = "Type = " + ((short)dataSMS.SMSType).ToString();

        // This is read before any row-count check, so a missing template ends in the catch and the
        // method returns null.
        if (!(bool)dvSMSTexts[0]["InUse"])
        {
          return null;
        }

        if (_dsSMSSettings.Tables["SMSSettings"].Rows.Count > 0)
        {
          // Check if view gets one and only one row by looking at the rows property
          if (dvSMSTexts.Count > 0)
          {
            if (overrideHoursToSend == -1)
            {
              decHoursToSend = Functions.NotDBNullDecimal(dvSMSTexts[0]["SendHoursBeforeAppmt"]);
              overrideHoursToSend = 0;
            }
          }

          if (dvSMSTexts.Count > 0)
          {
            sendWhen = (SMS_SendWhen)Functions.NotDBNullShort(dvSMSTexts[0]["SendWhen"]);
          }
        }
        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();

        string strMsg = "";
        if (dvSMSTexts.Count > 0)
        {
          dataSMS.SMSRequiresReply = (SMS_RequireReply)Functions.NotDBNullShort(dvSMSTexts[0]["RequiresReply"]);
          dataSMS.SMSSender = Functions.NotDBNullString(dvSMSTexts[0]["Sender"]);
          dataSMS.SMSText_ID = Functions.NotDBNullInt(dvSMSTexts[0]["SMSTextID"]);
          strMsg = Functions.NotDBNullString(dvSMSTexts[0]["Text"]);

        }
        else
        {
          dataSMS.SMSRequiresReply = 0;
          dataSMS.SMSSender = "";
          dataSMS.SMSText_ID = 0;
        }

        if (strMsg.Length == 0)
        {
          strMsg = this.GetDefaultSMSText(dataSMS.SMSType);
        }

        dataSMS.SMSText = SetupSMSText(dataSMS.SMSCustomer_ID, dataSMS.SMSEmployee_ID, dataSMS.SMSBusiness_ID, dataSMS.ActivityStart, strMsg, dataSMS.SMSType);
        this.ScheduleSMS(overrideHoursToSend, decHoursToSend, dataSMS.SMSType, sendWhen, dataSMS.ActivityStart, dataSMS.ActivityEnd, 0, ref dtmScheduled, ref dtmExpire);

        dataSMS.SMSScheduled = dtmScheduled;
        dataSMS.SMSExpire = dtmExpire;

        return dataSMS;
      }
      catch (Exception)
      {
        return null;
      }
    }
    #endregion
    #region SetupSMSPaymentInfo
    public DataSMS SetupSMSPaymentInfo(int customerID, string customerMobile, int employeeID, int businessID,
      DateTime activityStart, string url)
    {
      // Builds a PaymentInfo SMS with the payment URL inserted. There is no booking, so
      // ActivityEnd is set equal to activityStart.
      try
      {
        string strTel = customerMobile;
        string strMessage = "";

        CheckMobile(ref strTel, ref strMessage);

        DataSMS dataSMS = new DataSMS();
        dataSMS.SMSCustomer_ID = customerID;
        dataSMS.SMSEmployee_ID = employeeID;
        dataSMS.SMSBusiness_ID = businessID;
        dataSMS.SMSUser_ID = OpusGlobal.Instance().ActiveUser.UserID;
        dataSMS.SMSReceivers = strTel;
        dataSMS.ActivityStart = activityStart;
        dataSMS.ActivityEnd = activityStart;
        dataSMS.SMSCreated = System.DateTime.Now;
        dataSMS.SMSStatus = SMS_Status.Scheduled;
        dataSMS.SMSType = SMS_Type.PaymentInfo;
        dataSMS.SMSReceivedText = "";
        dataSMS.SMSResult = "";
        dataSMS.SMSDirty = true;

        DataView dvSMSTexts = new DataView(_dsSMSTexts.Tables["SMSText"]);
        dvSMSTexts.RowFilter = "Type = " + ((short)dataSMS.SMSType).ToString();

        decimal decHoursToSend = 0;
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
        // Fixed at 0, so the hours come only from decHoursToSend, which stays 0. ScheduleSMS then
        // uses 24 hours before start when SendWhen is XHourBeforeStart, or sends now with a
        // three-day expiry when it is Immediately.
        decimal overrideHoursToSend = 0;
        if (_dsSMSSettings.Tables["SMSSettings"].Rows.Count > 0)
        {
          // Check if view gets one and only one row by looking at the rows property
          if (dvSMSTexts.Count > 0)
          {
            if (overrideHoursToSend == -1)
            {
              decHoursToSend = Functions.NotDBNullDecimal(dvSMSTexts[0]["SendHoursBeforeAppmt"]);
              overrideHoursToSend = 0;
            }
          }

          if (dvSMSTexts.Count > 0)
          {
            sendWhen = (SMS_SendWhen)Functions.NotDBNullShort(dvSMSTexts[0]["SendWhen"]);
          }
        }


        string strMsg = "";
        if (dvSMSTexts.Count > 0)
        {
          dataSMS.SMSRequiresReply = (SMS_RequireReply)Functions.NotDBNullShort(dvSMSTexts[0]["RequiresReply"]);
          dataSMS.SMSSender = Functions.NotDBNullString(dvSMSTexts[0]["Sender"]);
          dataSMS.SMSText_ID = Functions.NotDBNullInt(dvSMSTexts[0]["SMSTextID"]);
          // Sms text
          strMsg = Functions.NotDBNullString(dvSMSTexts[0]["Text"]);
        }
        else
        {
          dataSMS.SMSRequiresReply = 0;
          dataSMS.SMSSender = "";
          dataSMS.SMSText_ID = 0;
        }


        // A blank or whitespace-only template falls back to the default text.
        if (string.IsNullOrWhiteSpace(strMsg))
        {
          strMsg = GetDefaultSMSText(dataSMS.SMSType);
        }  
        // Add url to text
        strMsg = strMsg.Replace(Properties.Resources.frmSMS_tagUrl, url);

        // The URL tag was replaced just before this call. SetupSMSText does not fill the URL tag
        // for PaymentInfo, so that replacement is the only place it is set.
        dataSMS.SMSText = SetupSMSText(dataSMS.SMSCustomer_ID, dataSMS.SMSEmployee_ID, dataSMS.SMSBusiness_ID, dataSMS.ActivityStart, strMsg, dataSMS.SMSType);

        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();
        ScheduleSMS(overrideHoursToSend, decHoursToSend, dataSMS.SMSType, sendWhen, dataSMS.ActivityStart, dataSMS.ActivityEnd, 0, ref dtmScheduled, ref dtmExpire);

        dataSMS.SMSScheduled = dtmScheduled;
        dataSMS.SMSExpire = dtmExpire;

        return dataSMS;
      }
      catch (Exception)
      {
        return null;
      }
    }
    #endregion
    #region SetupSMS
    /// <summary>
    /// Method to set up SMS from Resource data
    /// </summary>
    /// <param name="smsType"></param>
    /// <param name="lngPid"></param>
    /// <param name="lngBID"></param>
    /// <param name="businessID"></param>
    /// <param name="activityStart"></param>
    /// <param name="activityEnd"></param>
    /// <param name="overrideHoursToSend"></param>
    /// <returns></returns>
    public DataSMS SetupSMS(SMS_Type smsType, int lngPid, int lngBID, int businessID, DateTime activityStart, DateTime activityEnd, decimal overrideHoursToSend, int resourceEmployeeNo=0)
    {
      // Builds one SMS of the given type from the business's setup row. If the business has no
      // setup for that type, the returned DataSMS keeps its defaults; null is never returned.
      DataSMS objSMS = new DataSMS();
      OpusGlobal objUtil = OpusGlobal.Instance();
      DataSet dsSMSSetup = objUtil.MainWebService.GetSMSSetupByBusinessIDANDType(businessID, (int)smsType);

      if (dsSMSSetup.Tables["SMSSettings"].Rows.Count != 0)
      {
        DataRow drSMS = dsSMSSetup.Tables["SMSSettings"].Rows[0];
        string strMsg = "";
        string strTel = "";        

        // Fill smsObject
        objSMS.SMSCustomer_ID = lngPid;
        objSMS.SMSEmployee_ID = lngBID;
        objSMS.SMSBusiness_ID = businessID;
        objSMS.SMSType = smsType;
        objSMS.SMSUser_ID = objUtil.ActiveUser.UserID;
        objSMS.ActivityStart = activityStart;
        objSMS.ActivityEnd = activityEnd;
        objSMS.SMSReceivedText = "";
        objSMS.SMSResult = "";
        objSMS.SMSCreated = System.DateTime.Now;
        objSMS.SMSStatus = SMS_Status.Scheduled;

        DateTime dtmScheduled = new DateTime();
        DateTime dtmExpire = new DateTime();

        objSMS.SMSText_ID = (int)drSMS["SMSTextID"];
        strMsg = drSMS["Text"].ToString();
        decimal decHoursToSend = OPUS.General.OpusConvertDBNull.NullToDecimal(drSMS["SendHoursBeforeAppmt"]);
        SMS_SendWhen sendWhen = SMS_SendWhen.Immediately;
        // RequiresReply and SendWhen keep their defaults when their columns are DBNull.
        SMS_RequireReply requiresReply = 0;
        if (drSMS["SendWhen"] != global::System.DBNull.Value) 
        {
          sendWhen = (SMS_SendWhen)Convert.ToInt32(drSMS["SendWhen"]);
        }
        if (drSMS["RequiresReply"] != global::System.DBNull.Value)
        {
          requiresReply = (SMS_RequireReply)Convert.ToInt32(drSMS["RequiresReply"]);
        }

        // Calc send and expire
        this.ScheduleSMS(overrideHoursToSend, decHoursToSend, smsType, sendWhen, activityStart, activityEnd, 0, ref dtmScheduled, ref dtmExpire);

        objSMS.SMSScheduled = dtmScheduled;
        objSMS.SMSExpire = dtmExpire;        
        objSMS.SMSRequiresReply = requiresReply;
        objSMS.SMSSender = drSMS["Sender"].ToString();

        // Add customer and employee to the SMS text        
        if (objSMS.SMSCustomer_ID == 0)
        {
          strMsg = "";
        }
        else
        {
          if (strMsg.Length == 0)
          {
            strMsg = this.GetDefaultSMSText(objSMS.SMSType);
          }

          //  Find the patients phone numer
          Customer objCustomer = objUtil.ActiveCustomerHandler.Data;

          // Get the patient customer if not in focus
          if (objUtil.ActiveCustomer.ActorID != objSMS.SMSCustomer_ID)
          {
            // The customer in focus is reused; any other ID is loaded through GetCustomer.
            objCustomer = OpusGlobal.Instance().GetCustomer(objSMS.SMSCustomer_ID).Data;
          }

          if (objCustomer.ActorID != 0)
          {
            strTel = objCustomer.PhoneMobile;
            // resourceEmployeeNo is passed only here, so provider info for the survey URL is added
            // only when the customer was found.
            strMsg = this.SetupSMSText(objCustomer.ActorID, objCustomer.FirstName, objCustomer.LastName, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType, resourceEmployeeNo);
          }
          else
          { // Not patient phone number
            strMsg = this.SetupSMSText(objSMS.SMSCustomer_ID, "", "", objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, strMsg, objSMS.SMSType);
          }

          string strMsgToCheck = "";
          // Check mobile number
          this.CheckMobile(ref strTel, ref strMsgToCheck);
        }

        objSMS.SMSText = strMsg;
        objSMS.SMSReceivers = strTel;
        objSMS.SMSDirty = true;
      }
      return objSMS;
    }
    #endregion
    #region ScheduleSMS
    /// <summary>
    /// Schedule SMS
    /// </summary>
    /// <param name="overrideHoursToSend">overrides the hours in settings</param>
    /// <param name="hoursToSend"></param>
    /// <param name="TypeOfSMS"></param>
    /// <param name="SendWhen"></param>
    /// <param name="activityStart"></param>
    /// <param name="activityEnd"></param>
    /// <param name="intDontCountWeekdays"></param>
    /// <param name="dtmScheduled"></param>
    /// <param name="dtmExpire"></param>
    private void ScheduleSMS(decimal overrideHoursToSend, decimal hoursToSend, SMS_Type TypeOfSMS,
    SMS_SendWhen SendWhen, DateTime activityStart, DateTime activityEnd, short intDontCountWeekdays,
    ref DateTime dtmScheduled, ref DateTime dtmExpire)
    {
      // Computes dtmScheduled and dtmExpire from the type and SendWhen. A non-zero override wins
      // over hoursToSend, and any result below 0.01 becomes 24 except for PostBooking.
      // Combinations not covered below leave both ref values as they were passed in.
      decimal decHours;
      bool bMonday = false, bSunday = false, bFriday = false, bThursday = false;
      bool bSaturday = false, bWednesday = false, bTuesday = false;

      if (overrideHoursToSend == 0)
      {
        decHours = hoursToSend;
      }
      else
      {
        decHours = Convert.ToDecimal(overrideHoursToSend);
      }

      // Negative values land here too, so an override of -1 also ends as 24 hours.
      if (decHours < System.Convert.ToDecimal(.01))
      {
        // No override was set and hours to send is 0, use default of 24 hours.
        // But exclude decHours for SMS_Type.PostBooking
        if (TypeOfSMS != SMS_Type.PostBooking)
        {
          decHours = 24;
        }
      }

      // Reminders
      if (TypeOfSMS == SMS_Type.Reminder1 || TypeOfSMS == SMS_Type.Reminder2 || TypeOfSMS == SMS_Type.Reminder3)
      {
        if (SendWhen == SMS_SendWhen.XHourBeforeStart)
        {
          if (intDontCountWeekdays == 0)
          {
            // Example: a start at 10:00 on Thursday with 24 hours gives 10:00 on Wednesday.
            dtmScheduled = activityStart.AddHours(Convert.ToDouble(decHours * -1));
          }
          else
          {
            // Don't send on certain weekdays

            int intNextValue;
            int intMultValue = 64;

            // Calcultae what weekdays not to send SMS on
            while (intDontCountWeekdays > 0)
            {
              if (intDontCountWeekdays / intMultValue == 1)
              {
                intNextValue = intMultValue;

                if (intNextValue == 1)
                {
                  bMonday = true;
                }
                else if (intNextValue == 2)
                {
                  bTuesday = true;
                }
                else if (intNextValue == 4)
                {
                  bWednesday = true;
                }
                else if (intNextValue == 8)
                {
                  bThursday = true;
                }
                else if (intNextValue == 16)
                {
                  bFriday = true;
                }
                else if (intNextValue == 32)
                {
                  bSaturday = true;
                }
                else if (intNextValue == 64)
                {
                  bSunday = true;
                }

                intDontCountWeekdays = System.Convert.ToInt16(intDontCountWeekdays - intMultValue);
              }
              intMultValue = System.Convert.ToInt16(intMultValue / 2);
            }
            dtmScheduled = activityStart;
            int intCounter;

            for (intCounter = 0; ((decHours > 0) && (intCounter < 21)); ++intCounter)
            {
              if (decHours >= 24)
              {
                dtmScheduled = dtmScheduled.AddHours(-24);

                if (ValidScheduleAuto(dtmScheduled, bMonday, bTuesday, bWednesday, bThursday, bFriday, bSaturday, bSunday))
                {
                  decHours = decHours - 24;
                }
              }
              else
              {
                dtmScheduled = dtmScheduled.AddHours(Convert.ToDouble(decHours * -1));

                if (ValidScheduleAuto(dtmScheduled, bMonday,
                  bTuesday, bWednesday, bThursday, bFriday,
                      bSaturday, bSunday))
                {
                  decHours = decHours - decHours;
                }
              }
            }
          }
        }
        else if (SendWhen == SMS_SendWhen.Immediately)
        {
          // Immediately means send now, unless the start is not later than now; in that case the
          // start time itself is used.
          if (ValidSchedule(activityStart, System.DateTime.Now) == false)
          {
            dtmScheduled = activityStart;
          }
          else
          {
            dtmScheduled = System.DateTime.Now;
          }
        }

        // Reminders always expire at the activity start.
        dtmExpire = activityStart;
        return;
      }
      else if (TypeOfSMS == SMS_Type.PostBooking)
      {
        // PostBooking is scheduled decHours after the end and expires one day later. Example: an
        // end at 15:00 with 2 hours gives 17:00, expiring at 17:00 the next day.
        dtmScheduled = activityEnd.AddHours(Convert.ToDouble(decHours));

        dtmExpire = dtmScheduled.AddDays(1);
        return;
      }
      else if (TypeOfSMS == SMS_Type.BookingConfirmation)
      {
        // Confirmations go out ten seconds from now and expire three days later. SendWhen and the
        // hours are ignored.
        dtmScheduled = DateTime.Now.AddSeconds(10);

        dtmExpire = dtmScheduled.AddDays(3);
        return;
      }
      else
      {
        if (SendWhen == SMS_SendWhen.XHourBeforeStart)
        {
          // For the remaining types with XHourBeforeStart, the schedule is the given hours before
          // the start, while the expiry is the start itself.
          dtmScheduled = activityStart.AddHours(Convert.ToDouble(decHours * -1));

          dtmExpire = activityStart;
          return;
        }
        else if (SendWhen == SMS_SendWhen.Immediately)
        {
          dtmScheduled = System.DateTime.Now;

          // Expire in 3 days.. Sanity check
          dtmExpire = dtmScheduled.AddDays(3);
          return;
        }
      }
    }
    #endregion

    #region SetupSMSText
 
        /// <summary>
    /// SetupSMSText
    /// </summary>
    /// <param name="customerID"></param>
    /// <param name="employeeID"></param>
    /// <param name="businessID"></param>
    /// <param name="activityStart"></param>
    /// <param name="strText"></param>
    /// <returns></returns>
    public string SetupSMSText(int customerID, int employeeID, int businessID, DateTime activityStart, string strText, SMS_Type SMSType)
    {
          // Fills the tags of one template: the customer's names, the provider name from the
          // employee list, the business phone, the formatted start time and, for some types, URLs
          // from the business's templates. The customer is the one in focus or is loaded by ID.
          // When SMS is not enabled it returns an empty string, and callers then store an empty
          // text.
          string strResult = "";
          string strTextMod = "";
          string strTime = "";
          string strLastName = "";
          string strFirstName = "";
          string strProvider = "";
          string strTelBus = "";

          if (this.State == SMS_State.Enabled)
          {
            // Get the customer if not in focus
            Customer objCustomer = OpusGlobal.Instance().ActiveCustomerHandler.Data;
            if (OpusGlobal.Instance().ActiveCustomer.ActorID != customerID)
            {
              objCustomer = OpusGlobal.Instance().GetCustomer(customerID).Data;
            }
            if (objCustomer.ActorID != 0)
            {
              strFirstName = objCustomer.FirstName;
              strLastName = objCustomer.LastName;
            }

            strProvider = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employeeID).FullName;

            // The business in focus is read from memory; any other business is loaded through a
            // BusinessHandler.
            if (businessID == OpusGlobal.Instance().ActiveBusiness.ActorID)
            {
              strTelBus = OpusGlobal.Instance().ActiveBusiness.PhoneWork;
            }
            else
            {

              strTelBus = new BusinessHandler(businessID).Data.PhoneWork;
            }

            // Skapa datum och tid i den enhetliga formen
            if (activityStart != new System.DateTime())
            {
              // A default start date leaves the time empty. Otherwise the text is the weekday
              // name, the short date, the clock word and the short time, in the current culture's
              // formats.
              strTime = this.GetWeekDayText(activityStart) + " " +
                  activityStart.ToShortDateString() + " " +
                  Resources.frmSMS_msgClock + " " +
                  activityStart.ToShortTimeString();
            }

            // Sätt in förnamn
            strTextMod = strText.Replace(Resources.frmSMS_tagFirstName, strFirstName);
            // sätt in efternamn
            strTextMod = strTextMod.Replace(Resources.frmSMS_tagLastName, strLastName);

            // Only these types fill the time tag; for every other type the tag is removed.
            if ((SMSType == SMS_Type.Reminder1) || (SMSType == SMS_Type.Reminder2) || (SMSType == SMS_Type.Reminder3) ||
              (SMSType == SMS_Type.Booking) || (SMSType == SMS_Type.RecallCardSMS) || (SMSType == SMS_Type.BookingConfirmation) ||
              (SMSType == SMS_Type.PostBooking) || (SMSType == SMS_Type.CancellationConfirmationSMS))
            {
              strTextMod = strTextMod.Replace(Resources.frmSMS_tagTime, strTime);
            }
            else
            {
              strTextMod = strTextMod.Replace(Resources.frmSMS_tagTime, "");
            }

            // Load the SMS texts of the business for the types that use urls
            if ((SMSType == SMS_Type.RecallCardSMS) || (SMSType == SMS_Type.BookingConfirmation) ||
              (SMSType == SMS_Type.CancellationConfirmationSMS) || (SMSType == SMS_Type.MarketingInformation))
            {
              // Lazy load for instances made without a business ID. The URL lookups below read
              // this set, and only for these same types.
              if (_dsSMSTexts == null)
              {
                _dsSMSTexts = _opusGlobal.MainWebService.GetSMSTextList(businessID);
              }
            }

                // Url per business: match tag in SMS text with type in SMSText in DB
                if (SMSType == SMS_Type.RecallCardSMS || SMSType == SMS_Type.CancellationConfirmationSMS || SMSType == SMS_Type.MarketingInformation)
                {
                    // Uses the URL of the type's template. A blank URL becomes an empty string,
                    // which removes the tag.
                    DataRow[] dataRow = _dsSMSTexts.Tables["SMSText"].Select("Type = " + ((short)SMSType).ToString());
                    if (dataRow.Length > 0)
                    {
                        string url = this.GetUrlText(Functions.NotDBNullString(dataRow[0]["Url"]));
                        strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl, url);
                    }
                }

            // Used for setting a url in a booking confirmation sms
            if(SMSType == SMS_Type.BookingConfirmation)
            {
              // BookingConfirmation has two URL tags, filled from the Url and Url2 columns.
              DataRow[] drNewSMSText = _dsSMSTexts.Tables["SMSText"].Select("Type = " + ((short)SMSType).ToString());
              if (drNewSMSText.Length > 0)
              {
                string strUrl1 = this.GetUrlText(Functions.NotDBNullString(drNewSMSText[0]["Url"]));
                strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl1, strUrl1);
                
                string strUrl2 = this.GetUrlText(Functions.NotDBNullString(drNewSMSText[0]["Url2"]));
                strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl2, strUrl2);
              }
            }

            strTextMod = strTextMod.Replace(Resources.frmSMS_tagProvider, strProvider);

            strTextMod = strTextMod.Replace(Resources.frmSMS_tagBusinessPhone, strTelBus);

            // Klart för sändning
            strResult = strTextMod;
          }
          return strResult;
        }

    /// <summary>
    /// Turns null, empty or whitespace into an empty string so that Replace removes the tag.
    /// </summary>
    private string GetUrlText(string url)
    {
      if (string.IsNullOrWhiteSpace(url)) 
      {
        return "";
      }
      else
      {
        return url;
      }
    }

    /// <summary>
    /// Returns the localised weekday name taken from the SMS settings form's resources.
    /// </summary>
    private string GetWeekDayText(DateTime dtmDate)
        {
          string strDay = "";

          switch (dtmDate.DayOfWeek)
          {
            case DayOfWeek.Monday:
                strDay = Properties.Resources.frmSMSSetting_chkMon_Text;
              break;

            case DayOfWeek.Tuesday:
                strDay = Properties.Resources.frmSMSSetting_chkTue_Text;
              break;

            case DayOfWeek.Wednesday:
                strDay = Properties.Resources.frmSMSSetting_chkWed_Text;
              break;

            case DayOfWeek.Thursday:
                strDay = Properties.Resources.frmSMSSetting_chkThu_Text;
              break;

            case DayOfWeek.Friday:
                strDay = Properties.Resources.frmSMSSetting_chkFri_Text;
              break;

            case DayOfWeek.Saturday:
                strDay = Properties.Resources.frmSMSSetting_chkSat_Text;
              break;

            case DayOfWeek.Sunday:
                strDay = Properties.Resources.frmSMSSetting_chkSun_Text;
              break;
          }

          return strDay;
        }
    /// <summary>
    /// SetupSMSText
    /// </summary>
    /// <param name="strText"></param>
    /// <returns></returns>
    public string SetupSMSText(int customerID, string customerFirstName, string customerLastName, int employeeID, int businessID, DateTime activityStart, string strText, SMS_Type SMSType, int resourceEmployeeNo=0)
    {

      // Variant for callers that already have the customer's names, so there is no customer
      // lookup. The time tag is filled for every type, and URL tags are handled for PostBooking,
      // BookingConfirmation and SalesOffer. It returns an empty string when SMS is not enabled.
      string strResult = "";
      string strTextMod = "";
      string strTime = "";
      string strLastName = "";
      string strFirstName = "";
      string strProvider = "";
      string strTelBus = "";
      string strProviderInfo = "";


      if (this.State == SMS_State.Enabled)
      {
        // With customer ID 0 the name tags are replaced with empty strings.
        if (customerID != 0)
        {
          strFirstName = customerFirstName;
          strLastName = customerLastName;
        }

        try
        { 
          OpusGlobal gl = OpusGlobal.Instance();
          // Without an employee, the active customer's responsible employee is used. When none is
          // set, the active employee's display name is used.
          if (employeeID <= 0) 
          {
            int orgEmployee = OpusGlobal.Instance().ActiveCustomer.RespEmployee_ID;
            if (orgEmployee <= 0)
            {
              strProvider = gl.ActiveEmployee.DisplayedFirstNameLastName;
            }
            else
            {
              strProvider = _opusGlobal.DSControlFiller.Employee.FindByActorID(orgEmployee).FullName;
            }
          }
          else
          {
            strProvider = _opusGlobal.DSControlFiller.Employee.FindByActorID(employeeID).FullName;  
          }
          // Provider info for the survey URL is built only when a resource employee number is
          // given.
          if (resourceEmployeeNo > 0)
          {
            strProviderInfo = GetProviderInfo21st(resourceEmployeeNo);
          }
        }
        catch (Exception) 
        {
          // Any failure while resolving the provider leaves the provider tag empty instead of
          // stopping the text.
          strProvider = "";
        }
        if (businessID == OpusGlobal.Instance().ActiveBusiness.ActorID)
        {
          strTelBus = OpusGlobal.Instance().ActiveBusiness.PhoneWork;
        }
        else
        {
          strTelBus = new BusinessHandler(businessID).Data.PhoneWork;
        }

        if (activityStart != new System.DateTime())
        {
          strTime = this.GetWeekDayText(activityStart) + " " +
               activityStart.ToShortDateString() + " " +
               Resources.frmSMS_msgClock + " " +
               activityStart.ToShortTimeString();
        }

        strTextMod = strText.Replace(Resources.frmSMS_tagFirstName, strFirstName);
        strTextMod = strTextMod.Replace(Resources.frmSMS_tagLastName, strLastName);
        strTextMod = strTextMod.Replace(Resources.frmSMS_tagTime, strTime);

        if ((SMSType == SMS_Type.PostBooking) || (SMSType == SMS_Type.BookingConfirmation) || (SMSType == SMS_Type.SalesOffer))
        {
          if (_dsSMSTexts == null)
          {
            _dsSMSTexts = _opusGlobal.MainWebService.GetSMSTextList(businessID);
          }

          DataRow[] drNewSMSText = _dsSMSTexts.Tables["SMSText"].Select("Type = " + ((short)SMSType).ToString());
          if (drNewSMSText.Length > 0)
          {
            string strUrl = GetUrlText(Functions.NotDBNullString(drNewSMSText[0]["Url"]));

            // A non-blank PostBooking URL is adjusted. With SMS supplier 1, the provider
            // placeholder inside the URL is filled. With any other supplier, a URL containing the
            // fixed address checked here is dropped entirely.
            if (SMSType == SMS_Type.PostBooking && !string.IsNullOrWhiteSpace(strUrl))
            {
              if (IsSmsProvider21st() == true)
              {
                strUrl = ProviderTag21st(strUrl, strProviderInfo);
              }
              else if (strUrl.IndexOf("https://voter.21st.se/") != -1)
              {
                strUrl = "";
              }
            }           
            
            // The general URL tag is replaced for all three types.
            strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl, strUrl);

            // Used for setting a url in a booking confirmation sms
            if (SMSType == SMS_Type.BookingConfirmation)
            {
              string strUrl1 = GetUrlText(Functions.NotDBNullString(drNewSMSText[0]["Url"]));
              strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl1, strUrl1);

              string strUrl2 = GetUrlText(Functions.NotDBNullString(drNewSMSText[0]["Url2"]));
              strTextMod = strTextMod.Replace(Resources.frmSMS_tagUrl2, strUrl2);
            }
          }     
    
        }

        strTextMod = strTextMod.Replace(Resources.frmSMS_tagProvider, strProvider);
        strTextMod = strTextMod.Replace(Resources.frmSMS_tagBusinessPhone, strTelBus);
    
        strResult = strTextMod;
          }
          return strResult;
        }

    /// <summary>
    /// Builds the provider text as first name, last name and the employee number padded to four
    /// digits; number 42 ends in "(0042)". The employee lookup is expected to return at least one
    /// row.
    /// </summary>
    private string GetProviderInfo21st(int resourceEmployeeNo)
    {
      DataSet ds = EmployeeManagement.GetEmployeeByEmployeeNo(resourceEmployeeNo);


      object firstName = ds.Tables[0].Rows[0]["FirstName"];
      object lastName = ds.Tables[0].Rows[0]["LastName"];
      string employeeNo = resourceEmployeeNo.ToString("0000");

      return string.Format("{0} {1} ({2})", firstName, lastName, employeeNo);
    }

    /// <summary>
    /// URL-path-encodes the provider text, so spaces become %20, and puts it where the literal
    /// [PROVIDER_NAME+ID] placeholder stands in the URL.
    /// </summary>
    private string ProviderTag21st(string url, string providerInfo)
    {
      providerInfo = HttpUtility.UrlPathEncode(providerInfo);

      return url.Replace("[PROVIDER_NAME+ID]", providerInfo);
    }

    /// <summary>
    /// Reads the active business's settings through a new instance; supplier ID 1 gives true. With
    /// zero or several settings rows, the default 99 is kept and the result is false.
    /// </summary>
    private bool IsSmsProvider21st()
    {
      SMS SMS = new SMS();
      DataSet SMSSettingsDataSet = SMS.GetSMSSettings(OpusGlobal.Instance().ActiveBusiness.ActorID);

      int SmsProvider = 99;

      if (SMSSettingsDataSet.Tables["SMSSettings"].Rows.Count == 1)
      {
        SmsProvider = (short)SMSSettingsDataSet.Tables["SMSSettings"].Rows[0]["SMS_SupplierID"];
      }

      if (SmsProvider == 1)
      {
        return true;
      }

      return false;
    }
    #endregion
    #region ValidScheduleAuto
    private bool ValidScheduleAuto(DateTime dtmScheduled, bool bMonday, bool bTuesday, bool bWednesday, bool bThursday, bool bFriday, bool bSaturday, bool bSunday)
    {
      bool bResult = false;

      if (dtmScheduled.DayOfWeek == DayOfWeek.Monday)
      {
        if (bMonday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Tuesday)
      {
        if (bTuesday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Wednesday)
      {
        if (bWednesday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Thursday)
      {
        if (bThursday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Friday)
      {
        if (bFriday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Saturday)
      {
        if (bSaturday)
        {
          bResult = true;
        }
      }
      else if (dtmScheduled.DayOfWeek == DayOfWeek.Sunday)
      {
        if (bSunday)
        {
          bResult = true;
        }
      }

      return !(bResult);
    }
    #endregion
        #endregion
    #region Methodes Schedule

    #region ValidSchedule
    /// <summary>
    /// Returns true if dtmSchedule is later than dtmControl
    /// </summary>
    /// <param name="dtmSchedule"></param>
    /// <param name="dtmControl"></param>
    /// <returns></returns>
    public bool ValidSchedule(DateTime dtmSchedule, DateTime dtmControl)
    {
      // Returns true only when dtmSchedule is strictly later than dtmControl. Equal values give
      // false, since their hours and minutes are equal too. Example: schedule 10:00 with control
      // 09:59 gives true.
      bool bResult = false;

      if (System.DateTime.Compare(dtmControl, dtmSchedule) < 0)
      {
        bResult = true;
      }
      else if (System.DateTime.Compare(dtmControl, dtmSchedule) == 0)
      {
        if (dtmSchedule.Hour - dtmControl.Hour > 0)
        {
          bResult = true;
        }
        else if (dtmSchedule.Hour - dtmControl.Hour == 0)
        {
          if (dtmSchedule.Minute - dtmControl.Minute > 0)
          {
            bResult = true;
          }
        }
      }
      return bResult;
    }
    #endregion
    #endregion
    #region ReturnOptions
    #region FlagStatus
    // Hämtar status för SMSID
    /// <summary>
    /// Hämtar status text för SMSID
    /// </summary>
    /// <param name="smsID"></param>
    /// <returns></returns>
    private SMS_Status GetSMSStatus(int smsID, SMS_Status testSMSState)
    {
      // Returns status 0 when SMS is disabled or the SMS fails the checksum check. Otherwise the
      // service's status value is reduced to its highest set flag. When the caller tests for Sent,
      // Answered is reported as Sent as well.
      int intSMSStatus = 0;
      if (this.State == SMS_State.Enabled)
      {
        // Check OpusSMS
        if (this.IsOpusSMS(smsID, ""))
        {
          intSMSStatus = _opusGlobal.MainWebService.GetSMSStatus(smsID);
        
          intSMSStatus = GetSMSHighestStatus(intSMSStatus);

          if (testSMSState == SMS_Status.Sent)
          {
              if (intSMSStatus == (int)SMS_Status.Answered || intSMSStatus == (int)SMS_Status.Sent) 
              {
                intSMSStatus = (int)SMS_Status.Sent;
              }
          }
        }
      }
      return (SMS_Status)intSMSStatus;
    }
    #endregion
    #endregion
    #region ActionOptions
    #region DeleteSMS
    public int DeleteSMS(int smsID, int customerID)
    {
      // Shows the warning when the SMS was already sent.
      return this.DeleteSMS(smsID, customerID, true);
    }

    public int DeleteSMS(int smsID, int customerID, bool showErrMsg)
    {
      // Returns 1 after deleting. Returns 0 when SMS is not enabled or when the SMS is already
      // sent or answered, and such an SMS is never deleted.
      int success = 0;
      if (this.State == SMS_State.Enabled)
      {
        // Check if change status allowed
        if (this.GetSMSStatus(smsID, SMS_Status.Sent) == SMS_Status.Sent)
        {
          if (showErrMsg)
          {
            UserMessage.ShowWarning(Resources.frmSMS_DeleteSentSMS);
          }
          return 0;
        }
        _opusGlobal.MainWebService.DeleteSMSBySMSID(smsID);
        
        success = 1;

        // The audit record uses the active employee and business, not the values stored on the
        // SMS.
        if (customerID == 0)
        {
          OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, customerID, AuditTable.SMS, smsID, 0, AuditType.System, AuditEvent.SMSDelete, AuditSeverity.Low, "Delete SMS not patient" , false));
        }
        else
        {
              OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, customerID, AuditTable.SMS, smsID, 0, AuditType.System, AuditEvent.SMSDelete, AuditSeverity.Low, "Delete SMS PatientID " + Convert.ToString(customerID) , false));
          }
      }
      return success;
    }
    #endregion
    #endregion

    #region ReturData
    #region UIMessages
    #region MessageNoneSMSOpus
    /// <summary>
    /// bMultiSMS picks the plural wording of the message.
    /// </summary>
    public void ShowMessageNoneOpusSMS(bool bMultiSMS)
    {
      string strMsg;
      if (bMultiSMS == true)
      {
        strMsg = Resources.frmSMS_NonOpusSMSMulti;
      }
      else
      {
        strMsg = Resources.frmSMS_NonOpusSMS;
      }
      UserMessage.ShowInformation(strMsg);
    }
    #endregion
    #endregion
    #region SMSReturnType
    #region GetStatusTextColour
    /// <summary>
    /// Maps a status to a display text and overwrites color in every case. Blue marks scheduled and
    /// before-sent states, lime marks sent and after-sent states, and green marks answered and
    /// after-replied states. Red marks failed, cancelled, retries, expired, send error, rescheduled
    /// and error in process. Unknown values give black and an empty text.
    /// </summary>
    public string GetStatusTextColour(SMS_Status smsStatus, ref Color color)
    {
      string returnText = "";
      color = Color.Black;
      switch (smsStatus)
      {
        case SMS_Status.NotSet:
          color = Color.Black;
          returnText = "";
          break;
        case SMS_Status.Scheduled:
          color = Color.Blue;
          returnText = Resources.frmSMS_statusScheduled;
          break;
        case SMS_Status.Sent:
          color = Color.Lime;
          returnText = Resources.frmSMS_statusSent;
          break;
        case SMS_Status.Answered:
          color = Color.Green;
          returnText = Resources.frmSMS_statusAnswered;
          break;
        case SMS_Status.Failed:
          color = Color.Red;
          returnText = Resources.frmSMS_statusFailed;
          break;
        case SMS_Status.Cancelled:
          color = Color.Red;
          returnText = Resources.frmSMS_statusCancelled;
          break;
        case SMS_Status.Retries:
          color = Color.Red;
          returnText = Resources.frmSMS_statusRetries;
          break;
        case SMS_Status.Expired:
          color = Color.Red;
          returnText = Resources.frmSMS_statusExpired;
          break;
        case SMS_Status.AnsweredThenCancelled:
          color = Color.Green;
          returnText = Resources.frmSMS_statusAnsweredThenCancelled;
          break;
        case SMS_Status.SentThenCancelled:
          color = Color.Lime;
          returnText = Resources.frmSMS_statusSentThenCancelled;
          break;
        case SMS_Status.SentError:
          color = Color.Red;
          returnText = Resources.frmSMS_statusSendError;
          break;
        case SMS_Status.CancelledBeforeSent:
          color = Color.Blue;
          returnText = Resources.frmSMS_CancelledBeforeSent;
          break;
        case SMS_Status.CancelledAfterSent:
          color = Color.Lime;
          returnText = Resources.frmSMS_CancelledAfterSent;
          break;
        case SMS_Status.CancelledAfterReplied:
          color = Color.Green;
          returnText = Resources.frmSMS_CancelledAfterSent;
          break;
        case SMS_Status.Rescheduled:
          color = Color.Red;
          returnText = Resources.frmSMS_Rescheduled;
          break;
        case SMS_Status.RescheduledBeforeSent:
          color = Color.Blue;
          returnText = Resources.frmSMS_RescheduledBeforeSent;
          break;
        case SMS_Status.RescheduledAfterSent:
          color = Color.Lime;
          returnText = Resources.frmSMS_RescheduledAfterSent;
          break;
        case SMS_Status.RescheduledAfterReplied:
          color = Color.Green;
          returnText = Resources.frmSMS_RescheduledAfterReplied;
          break;
        case SMS_Status.ErrorInProcess:
          color = Color.Red;
          returnText = Resources.frmSMS_ErrorInProcess;
          break;
        default:
          color = Color.Black;
          returnText = "";
          break;
      }
      return returnText;
    }
    #endregion
    #region GetStatusText
    /// <summary>
    /// Gets the status text based om the supplied SMS status
    /// </summary>
    /// <param name="smsStatus"></param>
    /// <returns></returns>
    public static string GetStatusText(SMS_Status smsStatus)
    {
      // Long status text for lists and filters. All uses the general "all" resource and NotSet is
      // empty. The others come from the combo resources through Functions.GetRightText with the
      // separator "- ". Unknown values show the enum name.
      string returnText = "";

      switch (smsStatus)
      {
        case SMS_Status.All:
          returnText = OPUS.UI.General.Properties.Resources.ResText_All_;
          break;
        case SMS_Status.NotSet:
          returnText = "";
          break;
        case SMS_Status.Scheduled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusWaiting, "- ");
          break;
        case SMS_Status.Sent:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusSent, "- ");
          break;
        case SMS_Status.Answered:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusReplied, "- ");
          break;
        case SMS_Status.Failed:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusFailed, "- ");
          break;
        case SMS_Status.Cancelled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusCancelled, "- ");
          break;
        case SMS_Status.Retries:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusRetries, "- ");
          break;
        case SMS_Status.Expired:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusExpired, "- ");
          break;
        case SMS_Status.AnsweredThenCancelled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusAnsweredThenCancelled, "- ");
          break;
        case SMS_Status.SentThenCancelled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusSentThenCancelled, "- ");
          break;
        case SMS_Status.SentError:
                returnText = Functions.GetRightText(Resources.frmSMS_cboStatusSendError, "- ");
          break;
        case SMS_Status.CancelledBeforeSent:
                returnText = Functions.GetRightText(Resources.frmSMS_cboCancelledBeforeSent, "- ");
          break;
        case SMS_Status.CancelledAfterSent:
                returnText = Functions.GetRightText(Resources.frmSMS_cboCancelledAfterSent, "- ");
          break;
        case SMS_Status.CancelledAfterReplied:
                returnText = Functions.GetRightText(Resources.frmSMS_cboCancelledAfterReplied, "- ");
          break;
        case SMS_Status.Rescheduled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboRescheduled, "- ");
          break;
        case SMS_Status.RescheduledBeforeSent:
                returnText = Functions.GetRightText(Resources.frmSMS_cboRescheduledBeforeSent, "- ");
          break;
        case SMS_Status.RescheduledAfterSent:
                returnText = Functions.GetRightText(Resources.frmSMS_cboRescheduledAfterSent, "- ");
          break;
        case SMS_Status.RescheduledAfterReplied:
                returnText = Functions.GetRightText(Resources.frmSMS_cboRescheduledAfterReplied, "- ");
          break;
        case SMS_Status.ErrorInProcess:
                returnText = Functions.GetRightText(Resources.frmSMS_cboErrorInProcess, "- ");
          break;
        default:
                returnText = smsStatus.ToString();
          break;
      }
      return returnText;
    }
    #endregion

    #region GetShortStatusText
    /// <summary>
    /// Gets the short status text based om the supplied SMS status
    /// </summary>
    /// <param name="smsStatus"></param>
    /// <returns></returns>
    public static string GetShortStatusText(SMS_Status smsStatus)
    {
      // Short status text, taken with Functions.GetLeftText and the separator " -" from the same
      // combo resources GetStatusText uses. Unknown values show the enum name.
      string returnText = "";

      switch (smsStatus)
      {
        case SMS_Status.All:
          returnText = "-";
          break;
        case SMS_Status.NotSet:
          returnText = "";
          break;
        case SMS_Status.Scheduled:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusWaiting, " -");
          break;
        case SMS_Status.Sent:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusSent, " -");
          break;
        case SMS_Status.Answered:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusReplied, " -");
          break;
        case SMS_Status.Failed:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusFailed, " -");
          break;
        case SMS_Status.Cancelled:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusCancelled, " -");
          break;
        case SMS_Status.Retries:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusRetries, " -");
          break;
        case SMS_Status.Expired:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusExpired, " -");
          break;
        case SMS_Status.AnsweredThenCancelled:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusAnsweredThenCancelled, " -");
          break;
        case SMS_Status.SentThenCancelled:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusSentThenCancelled, " -");
          break;
        case SMS_Status.SentError:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboStatusSendError, " -");
          break;
        case SMS_Status.CancelledBeforeSent:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboCancelledBeforeSent, " -");
          break;
        case SMS_Status.CancelledAfterSent:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboCancelledAfterSent, " -");
          break;
        case SMS_Status.CancelledAfterReplied:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboCancelledAfterReplied, " -");
          break;
        case SMS_Status.Rescheduled:
                returnText = Functions.GetRightText(Resources.frmSMS_cboRescheduled, "- ");
          break;
        case SMS_Status.RescheduledBeforeSent:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboRescheduledBeforeSent, " -");
          break;
        case SMS_Status.RescheduledAfterSent:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboRescheduledAfterSent, " -");
          break;
        case SMS_Status.RescheduledAfterReplied:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboRescheduledAfterReplied, " -");
          break;
        case SMS_Status.ErrorInProcess:
                returnText = Functions.GetLeftText(Resources.frmSMS_cboErrorInProcess, " -");
          break;
        default:
                returnText = smsStatus.ToString();
          break;
      }
      return returnText;
    }
    #endregion

    #region GetStatusColor
    /// <summary>
    /// A throwaway instance is enough here: the parameterless constructor makes no service calls,
    /// and GetStatusTextColour uses no instance data.
    /// </summary>
    public static Color GetStatusColor(SMS_Status smsStatus)
    {
      Color clrBack = Color.Black;
      new SMS().GetStatusTextColour(smsStatus, ref clrBack);
      return clrBack;
    }
    #endregion
    #endregion
    
    #region set SMS messages
    /// <summary> 
    /// Gets the default SMS text for SMSType
    /// </summary>
    /// <returns></returns>
    public string GetDefaultSMSText(SMS_Type TypeOfSMS)
    {
      // Default templates are built from resources with the tag strings placed in their format
      // slots, so SetupSMSText later replaces them like a stored text. Reminder1 and RecallCardSMS
      // get the active business's phone inserted right away. Types not listed return an empty
      // string.
      switch (TypeOfSMS)
      {
        case SMS_Type.GeneralMessage:
          return string.Format(Resources.frmSMSTexts_DefaultText_General, Resources.frmSMS_tagFirstName);
        case SMS_Type.Reminder1:
          return string.Format(Resources.frmSMSTexts_DefaultText_Reminder1, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime).Replace("[PHONE]", OpusGlobal.Instance().ActiveBusiness.PhoneWork);
        case SMS_Type.Reminder2:
          return string.Format(Resources.frmSMSTexts_DefaultText_Reminder2, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime);
        case SMS_Type.Reminder3:
          return string.Format(Resources.frmSMSTexts_DefaultText_Reminder3, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime);
        case SMS_Type.PostBooking:
          return string.Format(Resources.frmSMSTexts_DefaultText_POST_Booking, Resources.frmSMS_tagFirstName);
        case SMS_Type.Booking:
          return string.Format(Resources.frmSMSTexts_DefaultText__Booking);
        case SMS_Type.RecallCardSMS:
          return string.Format(Resources.frmSMSTexts_DefaultText_Recall, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime).Replace("[PHONE]", OpusGlobal.Instance().ActiveBusiness.PhoneWork);
        case SMS_Type.BookingConfirmation:
          return string.Format(Resources.frmSMSTexts_DefaultText_BookingConfirmation, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime, Resources.frmSMS_tagUrl1);
        case SMS_Type.CancellationConfirmationSMS:
          return string.Format(Resources.frmSMSTexts_DefaultText_CancellationConfirmation, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime);
        case SMS_Type.SalesOffer:
          return string.Format(Resources.frmSMSTexts_DefaultText_SalesOffer, Resources.frmSMS_tagFirstName, Resources.frmSMS_tagTime);
        case SMS_Type.PaymentInfo:
          return string.Format(Resources.frmSMSTexts_DefaultText_PaymentInfo, Resources.frmSMS_tagFirstName);

        default:
          return "";
      }
    }
    #endregion
    #endregion
    #region utility functions
    #region GetTypeText
    /// <summary>
    /// Gets full text based on the supplied SMS_Type value
    /// </summary>
    /// <param name="smsType"></param>
    /// <returns></returns>
    public static string GetTypeText(SMS_Type smsType)
    {
      // Long type name taken from the resources through Functions.GetRightText. Unknown types show
      // the enum name.
      string returnText = "";

      switch (smsType)
      {
        case SMS_Type.All:
          returnText = OPUS.UI.General.Properties.Resources.ResText_All_;
          break;
        case SMS_Type.GeneralMessage:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_General);
          break;
        case SMS_Type.Reminder1:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_Reminder1);
          break;
        case SMS_Type.Reminder2:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_Reminder2);
          break;
        case SMS_Type.Reminder3:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_Reminder3);
          break;
        case SMS_Type.PostBooking:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_PostBooking);
          break;
        case SMS_Type.Booking:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_Booking);
          break;
        case SMS_Type.RecallCardSMS:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_Recall);
          break;
        case SMS_Type.CancellationConfirmationSMS:
          returnText = Functions.GetRightText(Resources.SMSType_CancellationConfirmation);
          break;
        case SMS_Type.BookingConfirmation:
          returnText = Functions.GetRightText(Resources.SMSType_BookingConfirmation);
          break;
        case SMS_Type.SalesOffer:
          returnText = Functions.GetRightText(Resources.SMSType_SalesOffer);
          break;
        case SMS_Type.PaymentInfo:
          returnText = Functions.GetRightText(Resources.ResText_SMSType_PaymentInfo);
          break;
        case SMS_Type.MarketingInformation:
          returnText = Functions.GetRightText(Resources.SMSType_MarketingInformation);
          break;
        case SMS_Type.MultipleAppointmentsReminder:
          returnText = Functions.GetRightText(Resources.SMSType_MultipleAppointmentsReminder);
          break;
        default:
          returnText = smsType.ToString();
          break;
      }
      return returnText;

    }
    #endregion
    #region GetShortTypeText
    /// <summary>
    /// Method to return short description of a SMS_Type
    /// </summary>
    /// <param name="smsType"></param>
    /// <returns></returns>
    public static string GetShortTypeText(SMS_Type smsType)
    {
      // Short type label taken through Functions.GetLeftText. Unknown types show the first letter
      // of the enum name.
      string returnText = "";

      switch (smsType)
      {
        case SMS_Type.All:
          returnText = "-";
          break;
        case SMS_Type.GeneralMessage:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_General);
          break;
        case SMS_Type.Reminder1:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_Reminder1);
          break;
        case SMS_Type.Reminder2:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_Reminder2);
          break;
        case SMS_Type.Reminder3:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_Reminder3);
          break;
        case SMS_Type.PostBooking:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_PostBooking);
          break;
        case SMS_Type.Booking:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_Booking);
          break;
        case SMS_Type.RecallCardSMS:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_Recall);
          break;
        case SMS_Type.CancellationConfirmationSMS:
          returnText = Functions.GetLeftText(Resources.SMSType_CancellationConfirmation);
          break;
        case SMS_Type.BookingConfirmation:
          returnText = Functions.GetLeftText(Resources.SMSType_BookingConfirmation);
          break;
        case SMS_Type.SalesOffer:
          returnText = Functions.GetLeftText(Resources.SMSType_SalesOffer);
          break;
        case SMS_Type.PaymentInfo:
          returnText = Functions.GetLeftText(Resources.ResText_SMSType_PaymentInfo);
          break;
        case SMS_Type.MarketingInformation:
          returnText = Functions.GetLeftText(Resources.SMSType_MarketingInformation);
          break;
        case SMS_Type.MultipleAppointmentsReminder:
          returnText = Functions.GetLeftText(Resources.SMSType_MultipleAppointmentsReminder);
          break;
        default:
          returnText = smsType.ToString().Substring(0, 1);
          break;
      }
      return returnText;
    }
    #endregion

    #region Guardians

    /// <summary>
    /// Judges the business's SMS service from the settings row's Blocked, GWFailTime, ProcessTime
    /// and Created values. Returns false when SMS is blocked (after an optional message) or on any
    /// exception, and true otherwise. When the service looks stalled it sets _failed, optionally
    /// shows a check-service message, and still returns true.
    /// </summary>
    public bool IsServiceStateOK(int businessID, bool displayInfoMessage = true)
    {
      try
      {
        bool Ok = false;

        DataSet ds = _opusGlobal.MainWebService.GetSMSSettingsByBusinessID(businessID);

        // Duplicate settings rows are reported, then dropped from this local copy only; the first
        // row is kept.
        if (ds.Tables["SMSSettings"].Rows.Count > 1)
        {
          UserMessage.ShowError("Error in SMS-Settings. Contact OPUS support." + Environment.NewLine + "Duplicate rows in SMS-settings");

          while (ds.Tables["SMSSettings"].Rows.Count > 1)
          {
            ds.Tables["SMSSettings"].Rows.RemoveAt(1);
          }
        }

        // Check if SMSSettings row exist
        if (ds.Tables["SMSSettings"].Rows.Count > 0)
        {
          // Get first row        
          DataRow dr = ds.Tables["SMSSettings"].Rows[0];

          // Check if SMS blocked
          if ((dr["Blocked"] != DBNull.Value) && ((bool)dr["Blocked"]))
          {
            // Ok marks the blocked case here, and it leads to the false return further down.
            Ok = true;
          }
          else if (dr["GWFailTime"] != DBNull.Value)
          {
            // A recorded gateway failure time counts as failed.
            _failed = true;
          }
          else if (dr["ProcessTime"] == DBNull.Value)
          {
            // Never processed: this counts as failed unless the row was created today less than
            // two clock hours ago, measured by hour difference. Example: created at 08:50 with now
            // 10:05 gives 10 - 8 = 2, so failed. Created at 09:50 gives 1, so not failed.
            if (dr["Created"] == DBNull.Value)
            {
              _failed = true;
            }
            else
            {
              if (DateTime.Compare(DateTime.Today.Date, ((DateTime)dr["Created"]).Date) == 0)
              {
                if ((DateTime.Now.Hour - ((DateTime)dr["Created"]).Hour) > 1)
                {
                  _failed = true;
                }
              }
              else
              {
                _failed = true;
              }
            }
          }
          else
          {
            // Processed: checked only when Created is set. Two cases lead to further checks:
            // processing came more than one clock hour after creation on the same day, or on a
            // different day. Then the last processing must be today and within one clock hour of
            // now; otherwise the service counts as failed.
            if (dr["Created"] != DBNull.Value)
            {
              if (DateTime.Compare(((DateTime)dr["ProcessTime"]).Date, ((DateTime)dr["Created"]).Date) == 0)
              {
                if ((((DateTime)dr["ProcessTime"]).Hour - ((DateTime)dr["Created"]).Hour) > 1)
                {
                  if (DateTime.Compare(DateTime.Today.Date, ((DateTime)dr["ProcessTime"]).Date) == 0)
                  {
                    if ((DateTime.Now.Hour - ((DateTime)dr["ProcessTime"]).Hour) > 1)
                    {
                      _failed = true;
                    }
                  }
                  else
                  {
                    _failed = true;
                  }
                }
              }
              else
              {
                if (DateTime.Compare(DateTime.Today.Date, ((DateTime)dr["ProcessTime"]).Date) == 0)
                {
                  if ((DateTime.Now.Hour - ((DateTime)dr["ProcessTime"]).Hour) > 1)
                  {
                    _failed = true;
                  }
                }
                else
                {
                  _failed = true;
                }
              }
            }
          }
        }

        if (Ok)
        {
          if (displayInfoMessage)
          {
            UserMessage.ShowInformation(Resources.frmSMSSettings_msgServiceStateBlocked);
          }
        }
        else if (_failed)
        {
          if (displayInfoMessage)
          {
            UserMessage.ShowInformation(Resources.frmSMSSettings_msgServiceStateCheckService);
          }
          return true;
        }
        else
        {
          return true;
        }

        return false;
      }
      catch (Exception)
      {
        return false;
      }
    }



    #region IsOpusSMSReply
    /// <summary>
    /// Checks of the sms reply was sent from opus
    /// </summary>
    /// <param name="lngSMSReplyID">SMSReplyID</param>
    /// <returns>true if opus sms reply</returns>
    public bool IsOpusSMSReply(int lngSMSReplyID)
    {
      bool bOK = false;
      string strCheckSum = "";
      if (strCheckSum == "")
      {
        strCheckSum = GetSavedCheckSumReply(lngSMSReplyID);
      }

      string strNewCheckSum = Convert.ToString(GetNewCheckSumReply(lngSMSReplyID));
      if (strCheckSum == strNewCheckSum)
      {
        bOK = true;
      }
      return bOK;
    }
    #endregion
    #region GetSavedCheckSum
    /// <summary>
    /// GetSavedCheckSum
    /// </summary>
    /// <param name="lngSMSReplyID"></param>
    /// <returns></returns>
    private string GetSavedCheckSumReply(int lngSMSReplyID)
    {
      return "";
    }
    #endregion
    #region GetNewCheckSum
    /// <summary>
    /// GetNewCheckSum
    /// </summary>
    /// <param name="lngSMSReplyID"></param>
    /// <returns></returns>
    private int GetNewCheckSumReply(int lngSMSReplyID)
    {
      return 0;
    }
    #endregion
    #region EncryptSMSReply
    /// <summary>
    /// Crypts an SMSReply
    /// </summary>
    /// <param name="lngSMSReplyID"></param>
    /// <returns></returns>
    private int EncryptSMSReply(int lngSMSReplyID)
    {
      try
      {
        // Calc NewCheckSum
        int newCheckSum = GetNewCheckSumReply(lngSMSReplyID);
        // Crypt NewCheckSum
        string strNewCheckSumCrypt = Blowfish.Encrypt(strChryptoKey, Convert.ToString(newCheckSum));

        return AddChryptoReply(strNewCheckSumCrypt, lngSMSReplyID);
      }
      catch (Exception ex)
      {
        HandleError(ex);
        return 0;
      }
    }
    #endregion
    #region AddChryptoReply
    /// <summary>
    /// Adds crypto reply
    /// </summary>
    /// <param name="strCheckSum"></param>
    /// <param name="lngSMSReplyID"></param>
    /// <returns></returns>
    private int AddChryptoReply(string strCheckSum, int lngSMSReplyID)
    {
      return 0;
    }
    #endregion

    /// <summary>
    /// Method to see the highest power of 2 by a smsStatus are storing. 
    /// </summary>
    /// <param name="lngStatus"></param>
    /// <returns></returns>
    public int GetSMSHighestStatus(int lngStatus)
    {
      // Returns the highest power of two set in lngStatus, testing from 32768 down. For example, 6
      // (4 + 2) gives 4, and 0 gives 0. Values of 65536 or more never give a quotient of exactly
      // 1, so they return 0.
      int lngReturnValue = 0;
      int lngMultValue = 32768;
      int lngStatusControl = lngStatus;

      if (lngStatusControl > 0)
      {
        for (int lngQ = 16; lngQ >= 1; lngQ--)
        {
          if (lngStatusControl / lngMultValue == 1)
          {
            if (lngMultValue == System.Math.Pow(2.0, lngQ - 1))
            {
              lngReturnValue = lngMultValue;
              return lngReturnValue;
            }
            else
            {
              lngStatusControl = lngStatusControl - lngMultValue;
            }

          }
          lngMultValue /= 2;
        }
      }
      return lngReturnValue;
    }
    #endregion

    public bool IsFailed
    {
      get { return _failed; }
    }

    /// <summary>
    /// Funktionen returnerar en DataSet med SMS_Settings för det angivna affärssystemet.
    /// </summary>
    internal DataSet GetSMSSettings(int businessID)
    {
      // Fetches the settings from the service on every call; nothing is cached.
      return OpusGlobal.Instance().MainWebService.GetSMSSettingsByBusinessID(businessID);
    }

    internal void SaveSMSSettings(DataSet _dsUpdatedRows)
    {
      OpusGlobal.Instance().MainWebService.SaveSMSSettingsDynamic(_dsUpdatedRows);
    }

    /// <summary>
    /// Copy sms by mobile to patient and guardians with verified parental responsibility
    /// </summary>    
    public List<DataSMS> CopySMSToPatientAndGuardians(DataSMS objMessage, bool overrideNoSms = false, bool isRecallCard = false, bool askIfUnverified = true)
    {
      // Returns the message unchanged in a one-item list when guardian SMS is off or there is no
      // customer. Otherwise it returns one clone per receiver, and the original itself is not in
      // the list. The result is therefore empty when no guardian or patient number qualifies.
      List<DataSMS> messages = new List<DataSMS>();
      messages.Add(objMessage);
      if (OpusGlobal.Instance().IsSMSToGuardianEnabled() == false)
      {
        return messages;
      }

      if (objMessage.SMSCustomer_ID != 0)
      {
        messages.Clear();
        List<string> mobileNo = new List<string>();
        List<string> unverifiedGuardians = new List<string>();

        // Get patient sms handle settings
        DataSet dsSMSSettings = GetSMSSettings(objMessage.SMSBusiness_ID);
        
        // Get sms and patient settings, guardians
        DataSet dsPatient = _opusGlobal.MainWebService.GetPatientDynamicByID(PatientDataSelection.GetPatientAndGuardianBirthCert, objMessage.SMSCustomer_ID);
        // Reads the first settings row, so one must exist. Mode 0 (not a recall card) uses
        // GuardianWishSMS and the patient's SMS flag. Mode 1, mode 2 with overrideNoSms, or any
        // recall card use SelectedGuardianSMS plus the patient's number if it is valid. Any other
        // case adds no receivers.
        short HandleSMSReminder = Functions.NotDBNullShort(dsSMSSettings.Tables[0].Rows[0]["HandleSMSReminder"]);
        if (HandleSMSReminder == 0 && !isRecallCard)
        {
          if (dsPatient.Tables["Guardian"].Rows.Count > 0)
          {            
            // Guardian numbers are collected first, so the patient's number ends up last.
            mobileNo = GuardianWishSMS(dsPatient, askIfUnverified, isRecallCard, unverifiedGuardians);
          }
          // The patient's number is added only when the patient's SMS flag is set, and it is added
          // as stored, without CheckMobile.
          if ((bool)dsPatient.Tables["Patient"].Rows[0]["SMS"])
          {
            if (!String.IsNullOrEmpty(objMessage.SMSReceivers) && !mobileNo.Contains(objMessage.SMSReceivers))
            {
            mobileNo.Add(objMessage.SMSReceivers);
            }
          }
        }
        else if ((HandleSMSReminder == 1 || (overrideNoSms && HandleSMSReminder == 2))
          || isRecallCard)
        {
          string retMsg = "";
          string retMobile = objMessage.SMSReceivers;
          if (dsPatient.Tables["Guardian"].Rows.Count > 0)
          {
            mobileNo = SelectedGuardianSMS(dsPatient, dsSMSSettings, isRecallCard, askIfUnverified, unverifiedGuardians);
          }
          // In this branch the patient number is normalised and also written back to objMessage
          // before cloning.
          if (!String.IsNullOrEmpty(retMobile) && CheckMobile(ref retMobile, ref retMsg))
          {
            if (!mobileNo.Contains(retMobile))
            {
              mobileNo.Add(retMobile);
              objMessage.SMSReceivers = retMobile;
            }
          }
        }

        if(mobileNo.Count > 0)
        {
          foreach(string receiver in mobileNo)
          {
            // Each receiver gets its own clone, flagged when the number belongs to a guardian
            // whose responsibility is unverified.
            DataSMS guardianMessage = objMessage.Clone();
            guardianMessage.SMSReceivers = receiver;
            guardianMessage.ToUnverifiedGuardian = unverifiedGuardians.Contains(receiver);
            messages.Add(guardianMessage);
          }
        }
      }

      return messages;
    }

    /// <summary>
    /// Count number of patient and guardian mobile numbers to send sms to.
    /// </summary>
    public int CountNoOfPatientAndGuardianSMS(int businessId, int patientId, string patientMobileNo, ref bool hasGuardianSMS, bool isRecallCard = false)
    {
      // Mirrors CopySMSToPatientAndGuardians without asking the user. Unverified guardians count
      // unless a cached answer for the patient or SendToUnverifiedGuardians says no.
      // hasGuardianSMS is only ever set to true, never reset. Mode 2 counts nothing, since there
      // is no override flag here.
      if (OpusGlobal.Instance().IsSMSToGuardianEnabled() == false || patientId == 0)
      {
        // Without guardian SMS or a patient, the count is 1 for a valid patient number and 0
        // otherwise.
        string dummy = "";
        if (CheckMobile(ref patientMobileNo, ref dummy) == false)
        {
          return 0;
        }
        else
        {
          return 1;
        }
      }

      List<string> mobileNo = new List<string>();

      // Get patient handle settings
      DataSet dsSMSSettings = GetSMSSettings(businessId);
      
      // Get sms and patient settings, guardians
      DataSet dsPatient = _opusGlobal.MainWebService.GetPatientDynamicByID(PatientDataSelection.GetPatientAndGuardianBirthCert, patientId);
      
      short HandleSMSReminder = Functions.NotDBNullShort(dsSMSSettings.Tables[0].Rows[0]["HandleSMSReminder"]);
      if (HandleSMSReminder == 0 && !isRecallCard)
      {
        if (dsPatient.Tables["Guardian"].Rows.Count > 0)
        {
          mobileNo = GuardianWishSMS(dsPatient, false, isRecallCard);
          if (mobileNo.Count > 0)
          {
            hasGuardianSMS = true;
          }
        }
        if ((bool)dsPatient.Tables["Patient"].Rows[0]["SMS"])
        {
          if (!String.IsNullOrEmpty(patientMobileNo) && !mobileNo.Contains(patientMobileNo))
          {
            mobileNo.Add(patientMobileNo);
          }
        }
      }
      else if (HandleSMSReminder == 1 || isRecallCard)
      {
        string dummyMsg = "";
        if (dsPatient.Tables["Guardian"].Rows.Count > 0)
        {
          mobileNo = SelectedGuardianSMS(dsPatient, dsSMSSettings, isRecallCard, false);
          if (mobileNo.Count > 0)
          {
            hasGuardianSMS = true;
          }
        }
        if (!String.IsNullOrEmpty(patientMobileNo) && CheckMobile(ref patientMobileNo, ref dummyMsg) && !mobileNo.Contains(patientMobileNo))
        {
            mobileNo.Add(patientMobileNo);
        }
      }

      return mobileNo.Count;
    }

    public string GetPatientOrGuardiansMobileNo(DataSMS objMessage)
    {
      // Uses the override flag and asks nothing. Returns the first receiver, which is a guardian
      // number whenever a guardian qualifies, or an empty string when none does.
      var smses = this.CopySMSToPatientAndGuardians(objMessage, true, false, false);

      if (smses.Count > 0)
      {
        return smses[0].SMSReceivers;
      }

      return "";
    }

    private List<string> GuardianWishSMS(DataSet dsActor, bool askIfUnverified, bool isRecall, ICollection<string> unverifiedGuardianMobileNos = null)
    {
      // Keeps primary and secondary guardians who want SMS and have a mobile; other guardian types
      // are ignored.
      List<DataRow> filteredGuardians = 
          new List<DataRow>();
      foreach (DataRow guardian in dsActor.Tables["Guardian"].Rows)
      {
        if ((eGuardianType)guardian["GuardianType"] == eGuardianType.IsPrimaryGuardian ||
          (eGuardianType)guardian["GuardianType"] == eGuardianType.IsSecondaryGuardian)
        {
          if ((bool)guardian["GuardianSMS"] && !String.IsNullOrEmpty(guardian["Mobile"].ToString()))
          {
            filteredGuardians.Add(guardian);
          }
        }
      }
      return GetGuardianMobileNumbers(dsActor.Tables["Patient"].Rows[0],
        filteredGuardians, askIfUnverified, isRecall, unverifiedGuardianMobileNos);
    }

    private List<string> SelectedGuardianSMS(DataSet dsActor, DataSet smsSettings, bool isRecallCard, bool askIfUnverified, 
      ICollection<string> unverifiedGuardianMobileNos = null)
    {
      // With guardian SMS enabled and a patient who is not under 16, or whose birth date cannot be
      // read, each guardian's own wish decides instead of the business settings.
      if (OpusGlobal.Instance().IsSMSToGuardianEnabled() &&
        !PatientAgeAllowsSMSToGuardianInNorway(dsActor))

      {
        return GuardianWishSMS(dsActor, askIfUnverified, isRecallCard, unverifiedGuardianMobileNos);
      }
      List<DataRow> filteredGuardians =
          new List<DataRow>();
      foreach (DataRow guardian in dsActor.Tables["Guardian"].Rows)
      {
        // Primary guardians count when SMSGuardian1 is set and secondary ones when SMSGuardian2 is
        // set; both need a mobile. For a recall card every guardian row is taken, and CheckMobile
        // later drops unusable numbers.
        if ((!String.IsNullOrEmpty(guardian["Mobile"].ToString())) && ((eGuardianType)guardian["GuardianType"] == eGuardianType.IsPrimaryGuardian &&
          (bool)smsSettings.Tables[0].Rows[0]["SMSGuardian1"] ||
          (eGuardianType)guardian["GuardianType"] == eGuardianType.IsSecondaryGuardian &&
          (bool)smsSettings.Tables[0].Rows[0]["SMSGuardian2"])
          || isRecallCard /* send to guardians regardless of settings*/)
        {
          filteredGuardians.Add(guardian);
        }
      }
      return GetGuardianMobileNumbers(dsActor.Tables["Patient"].Rows[0],
        filteredGuardians, askIfUnverified, isRecallCard, unverifiedGuardianMobileNos);
    }

    /// <param name="patient">Row in Patient dataset</param>
    /// <param name="guardian">Row in "Guardian" dataset</param>
    public static bool? GuardianCanReceiveSMS(DataRow patient, DataRow guardian)
    {
      // Three-valued result: false means do not send, true means send, and null means
      // responsibility is unverified and the user should decide. Inactive guardians get false.
      // Outside Norway, and for adults or unreadable birth dates, the result is true.
      if (!IsActiveGuardian(guardian))
      {
        return false;
      }

      OpusCountry country = OpusGlobal.Instance().App.Country;
      if (country != OpusCountry.Norway)
      {
        return true;
      }

      DateTime birthDate;
      if(DateTime.TryParse(patient["BirthDate"].ToString(), out birthDate) &&
        !Functions.IsAdult(birthDate, country))
      {
        // For minors in Norway both responsibility columns must exist; otherwise the result is
        // false.
        if (!guardian.Table.Columns.Contains("ParentalResponsibility") ||
         !guardian.Table.Columns.Contains("ParentRole"))
        {
          return false;
        }
        if (guardian["ParentalResponsibility"] != DBNull.Value &&
          Convert.ToBoolean(guardian["ParentalResponsibility"]))
        {
          return true;
        }
        else if (guardian["ParentalResponsibility"] == DBNull.Value ||
          guardian["ParentRole"] == DBNull.Value) // not been verified
        {
          // A missing ParentalResponsibility or ParentRole means unverified. The result is null
          // when guardians can be verified, so the user is asked, and true otherwise. A set role
          // without responsibility falls through to false.
          if (OpusGlobal.Instance().CanVerifyGuardians)
          {
            return null;
          }
          return true;
        }
        return false;        
      }
      return true;
    }

    /// <summary>
    /// Checks if guardian is active. Guardians are expected to have an Active column.
    /// </summary>
    public static bool IsActiveGuardian(DataRow guardian)
    {
      // A missing Active column counts as active. NullToBool handles a DBNull value.
      return (!guardian.Table.Columns.Contains("Active") ||
        OpusConvertDBNull.NullToBool(guardian["Active"]));
    }

    public static bool AskSendToUnverifiedGuardians(IEnumerable<string> guardians, string patientName, bool isRecall)
  {
      string guardianText = string.Join(Environment.NewLine, guardians);
      // The second button is the default, so pressing Enter declines. Guardians are listed one per
      // line.
      return UserMessage.ShowWarningQuestion(
        string.Format(isRecall ?
          Resources.SMS_SendRecallToUnverifiedGuardian :
          Resources.SMS_SendToUnverifiedGuardian,
          patientName, guardianText), MessageBoxDefaultButton.Button2) == DialogResult.Yes;
    }

    /// <summary>
    /// Returns true if SMS is enabled and SMS to guardian is enabled.
    /// </summary>
    /// <returns></returns>
    public bool SendsSMSToGuardians()
    {
      // Calls TestSMS, so this makes a service call and refreshes State.
      return TestSMS() == SMS_State.Enabled && _opusGlobal.IsSMSToGuardianEnabled();
    }

    public Dictionary<int, List<string>> GetUnverifiedGuardians(IEnumerable<DataRow> patients)
    {
      // Returns, per patient ID, the name-and-number texts of guardians whose responsibility is
      // unverified and whose mobile passes CheckMobile. Patients without such guardians are absent
      // from the result.
      Dictionary<int, List<string>> guardiansByPatient =
        new Dictionary<int, List<string>>();
      Dictionary<int, DataRow> patientsByID = new Dictionary<int, DataRow>();
      foreach (DataRow patient in patients)
      {
        // Duplicate ActorIDs collapse to the last row seen.
        patientsByID[Convert.ToInt32(patient["ActorID"])] = patient;
      }
      List<int> patientIDs = new List<int>(patientsByID.Keys);
      // Guardians are fetched in batches of GuardianFetchBatchSize; 250 patients give calls for
      // 100, 100 and 50 IDs.
      for (int patientIndex = 0; patientIndex < patientIDs.Count;
        patientIndex += GuardianFetchBatchSize)
      {
        DataSet ds = _opusGlobal.MainWebService.GetGuardiansByPatientIDs(
          patientIDs.GetRange(patientIndex, Math.Min(
          GuardianFetchBatchSize, patientIDs.Count - patientIndex)));

        foreach (DataRow guardian in ds.Tables["Guardian"].Rows)
        {
          int patientID = Convert.ToInt32(guardian["Patient_ID"]);
          string mobile = guardian["Mobile"].ToString();
          string message = "";
          // Only a null result (unverified) counts here, and the number shown is the normalised
          // one.
          if (!GuardianCanReceiveSMS(patientsByID[patientID], guardian).HasValue &&
            CheckMobile(ref mobile, ref message))
          {
            List<string> guardiansForPatient;
            if (!guardiansByPatient.TryGetValue(patientID, out guardiansForPatient))
            {
              guardiansForPatient = new List<string>();
              guardiansByPatient.Add(patientID, guardiansForPatient);
            }
            guardiansForPatient.Add(GetUnverifiedGuardianText(GetFullName(guardian), mobile));
          }
        }
      }

      return guardiansByPatient;
    }

    public static string GetUnverifiedGuardianText(string guardianName, string mobileNo)
    {
      // Formats "name (mobile)". The same text appears in the question shown to the user.
      return string.Format("{0} ({1})", guardianName, mobileNo);
    }

    /// <summary>
    /// <param name="guardians">guardians sorted descending by GuardianType</param>
    /// </summary>
    private List<string> GetGuardianMobileNumbers(DataRow patient, List<DataRow> guardians, bool askIfUnverified, bool isRecall,
      ICollection<string> unverifiedGuardianMobileNos)
    {
      // Collects the normalised numbers of guardians not refused by GuardianCanReceiveSMS, then
      // decides once per patient whether the unverified ones are included. Verified numbers are
      // always returned. Duplicates are dropped, keeping the first guardian's entry.
      List<KeyValuePair<string, bool?>> mobiles = new List<KeyValuePair<string, bool?>>();
      List<string> unverifiedMobiles = new List<string>();
      foreach (DataRow guardian in guardians)
      {
        string mobileNo = guardian["Mobile"].ToString();
        string retMsg = "";
        bool? canReceiveSMS = GuardianCanReceiveSMS(patient, guardian);
        if (canReceiveSMS != false &&
          CheckMobile(ref mobileNo, ref retMsg))
        {
          mobiles.Add(new KeyValuePair<string, bool?>(mobileNo, canReceiveSMS));
          if (!canReceiveSMS.HasValue)
          {
            unverifiedMobiles.Add(GetUnverifiedGuardianText(
              GetFullName(guardian), mobileNo));
          }
        }
      }
      int patientID = Convert.ToInt32(patient["ActorID"]);
      bool sendToUnverified;
      if (!_sendToUnverifiedGuardians.TryGetValue(patientID, out sendToUnverified))
      {
        // Without a cached answer the property decides, defaulting to send. The user is asked only
        // when there are unverified numbers, asking is allowed and the property is null, and only
        // that answer is cached.
        sendToUnverified = SendToUnverifiedGuardians ?? true;
        if (unverifiedMobiles.Count > 0 && askIfUnverified && !SendToUnverifiedGuardians.HasValue)
        {
          sendToUnverified = AskSendToUnverifiedGuardians(unverifiedMobiles,
            GetFullName(patient), isRecall);
          _sendToUnverifiedGuardians[patientID] = sendToUnverified;
        }
      }
      List<string> numbers = new List<string>();
      foreach (KeyValuePair<string, bool?> mobile in mobiles)
      {
        if ((mobile.Value.HasValue || sendToUnverified) && !numbers.Contains(mobile.Key))
        {
          numbers.Add(mobile.Key);
          // Unverified numbers that are actually included are reported to the caller's collection,
          // so the clones can be flagged.
          if (!mobile.Value.HasValue && unverifiedGuardianMobileNos != null)
          {
            unverifiedGuardianMobileNos.Add(mobile.Key);
          }
        }
      }
      return numbers;
    }

    private static string GetFullName(DataRow actor)
    {
      // Trim drops the leftover space when one name part is missing.
      return (actor["FirstName"]?.ToString() + " " + actor["LastName"]?.ToString()).Trim();
    }

    private bool PatientAgeAllowsSMSToGuardianInNorway(DataSet dsActor)
    {
      // True when the patient is under 16. The elapsed time is added to year 1, so an age of about
      // ten years lands in year 11, and subtracting 1 gives 10. An unreadable birth date gives
      // false.
      DateTime birthDate;
      if (DateTime.TryParse(dsActor.Tables["Patient"].Rows[0]["BirthDate"].ToString(), out birthDate))
      {
        TimeSpan timeDif = DateTime.Now - birthDate;
        return new DateTime(1, 1, 1).Add(timeDif).Year - 1 < 16;
      }
      return false;
    }

    /// <summary>
    /// Rebuilds unsent reminder SMS for the active business, passing patientActorID on to the
    /// delete and booking queries. It asks for confirmation when messages are shown, checks the
    /// service and deletes unsent reminders. Unless the reminder mode is 2, it then recreates SMS
    /// for bookings without one and reports both counts.
    /// </summary>
    public static void UpdateSMS(int patientActorID = -1, bool displayUpdateMessage = true)
    {
      string msg = string.Format("{0}\n{1}\n\n{2}",
        Resources.frmSMSSettings_msgUpdateSMS, Resources.frmSMSSettings_msgUpdateSMS2,
        OPUS.UI.General.Properties.Resources.ResText_MsgContinue);
      DialogResult result = DialogResult.Yes;
      if (displayUpdateMessage)
      {
        result = UserMessage.ShowWarningQuestion(msg);
      }

      if (result == DialogResult.Yes)
      {
        SMS sms = new SMS();
        // IsServiceStateOK returns false only for a blocked service or an error, so a stalled
        // service still proceeds.
        if (sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, displayUpdateMessage))
        {
          Cursor.Current = Cursors.WaitCursor;

          // Delete old unsent reminder SMS in Slot
          int DeleteCounter;
          DeleteCounter = OpusGlobal.Instance().MainWebService.DeleteAllFeaturedReminderSMSNotSent(OpusGlobal.Instance().ActiveBusiness.ActorID, patientActorID);

          // Recreate new reminder SMS in slot
          int CreateSMSCounter = 0;
          // Reads the first settings row. The mode decides whether bookings are rebuilt and which
          // bookings are fetched: mode 1 passes false, other modes pass true.
          short HandleSMSReminder = OpusConvertDBNull.NullToShort(
            OpusGlobal.Instance().MainWebService.GetSMSSettingsByBusinessID(
            OpusGlobal.Instance().ActiveBusiness.ActorID).Tables[0].Rows[0]["HandleSMSReminder"]);

          // If use as much as wants to use SMS we don't need to recreate SMS in the bookings
          if (HandleSMSReminder != 2)
          {
            ArrayList alSMS = new ArrayList();
            string strTel = "";
            string firstName = "";
            string lastName = "";
            // Temporary IDs -1, -2, ... stay unique across all bookings. CreateSMSForMultiPatient
            // needs that to match saved rows back to items.
            int tmpSMSID = -1;

            // Get Data
            DataSet dsBooking = OpusGlobal.Instance().SchedulerWebService.GetFeauterdBookingsWithNoSMSByBusinessID(HandleSMSReminder == 1 ? false : true, OpusGlobal.Instance().ActiveBusiness.ActorID, patientActorID);
            // Setup sets are cached per business, so all bookings of one business cost a single
            // service call.
            Dictionary<int, DataSet> smsSettingsByBusinessID =
              new Dictionary<int, DataSet>();
            foreach (DataRow drBooking in dsBooking.Tables["Booking"].Rows)
            {
              ArrayList alSMSPatient = new ArrayList();
              strTel = "";
              firstName = "";
              lastName = "";
              // Get patientname to be used in reminder sms
              if (drBooking["Mobile"] != DBNull.Value)
              {
                strTel = drBooking["Mobile"].ToString();
              }
              if (drBooking["FirstName"] != DBNull.Value)
              {
                firstName = drBooking["FirstName"].ToString();
              }
              if (drBooking["LastName"] != DBNull.Value)
              {
                lastName = drBooking["LastName"].ToString();
              }

              int businessID = (int)drBooking["Business_Id"];
              int respEmployeeID = (int)drBooking["RespEmployee_ID"];

              string dummy = "";
              // Keeps the normalised number and its validity. The validity is used below to filter
              // the patient's own copies.
              bool mobileOk = sms.CheckMobile(ref strTel, ref dummy);

              if (!smsSettingsByBusinessID.ContainsKey(businessID))
              {
                smsSettingsByBusinessID.Add(businessID,
                  OpusGlobal.Instance().MainWebService.GetSMSSetupBookingByBusinessID(businessID, null));
              }
              DataSet dsSMSSetup = smsSettingsByBusinessID[businessID];
              // With guardian SMS, every SMS scheduled from now on is copied to patient and
              // guardians, asking about unverified guardians, and the patient's own copy is kept
              // only if the patient number was valid. Without guardian SMS, SMS are built only for
              // a valid patient number.
              if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
              {
                ArrayList messages = new ArrayList();
                foreach (DataSMS smsFromBooking in sms.SetupSMSBooking(
                  dsSMSSetup, (int)drBooking["BookingID"], (int)drBooking["Actor_ID"], firstName, lastName, strTel,
                  respEmployeeID, businessID, (DateTime)drBooking["Start"], (DateTime)drBooking["End"],
                  0, true))
                {
                  foreach (DataSMS copiedSMS in sms.CopySMSToPatientAndGuardians(
                    smsFromBooking, false, false, true))
                  {
                    string receiver = copiedSMS.SMSReceivers;
                    if (receiver != strTel || (receiver == strTel && mobileOk))
                    {
                      messages.Add(copiedSMS);
                    }
                  }
                }
                alSMSPatient = messages;
              }
              else
              {
                if (mobileOk)
                {
                  alSMSPatient = sms.SetupSMSBooking(dsSMSSetup, (int)drBooking["BookingID"], (int)drBooking["Actor_ID"], firstName, lastName, strTel, respEmployeeID, businessID, (DateTime)drBooking["Start"], (DateTime)drBooking["End"], 0, true /*onlyScheduledFromNow*/);
                }
              }
              foreach (object o in alSMSPatient)
              {
                ((DataSMS)o).SMSID = tmpSMSID;
                tmpSMSID--;
              }
              if (alSMSPatient.Count > 0)
              {
                alSMS.AddRange(alSMSPatient);
              }               
              // remove reminder sms in booking
              if (drBooking["SMSReminder"] != null && drBooking["SMSReminder"] != DBNull.Value)
              {
                // Clearing SMSReminder marks the booking as changed, so the save below sends it
                // back.
                drBooking["SMSReminder"] = DBNull.Value;
              }
            }


            // Save BookingDynamic
            if (dsBooking.HasChanges())
            {
              OpusGlobal.Instance().SchedulerWebService.SaveBookingDynamic(dsBooking);
            }

            if (alSMS.Count > 0)
            {
              // A set loaded for booking ID -1 provides the SMS and link tables that
              // CreateSMSForMultiPatient adds the new rows to.
              DataSet dsSMS = sms.GetSMSByBookingID(-1, SMS_Type.All);
              CreateSMSCounter = sms.CreateSMSForMultiPatient(dsSMS, alSMS);
            }

            Cursor.Current = Cursors.Default;

            if (displayUpdateMessage)
            {
              msg = string.Format("{0}: {1}\n\n{2}: {3}",
                Resources.frmSMSSettings_msgRecreateSMS, DeleteCounter,
                Resources.frmSMSSettings_msgRecreateSMS2, CreateSMSCounter);
              UserMessage.ShowInformation(msg);
            }
          }
        }
      }
    }

    #endregion
    #endregion
  }
}
