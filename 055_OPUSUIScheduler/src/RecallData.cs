/*
 * Keeps one patient's recall setup in a DataSet fetched from the scheduler web service and edits
 * it in memory before sending only the changes back. The constructor loads the data and, if no
 * RecallSetting row exists, creates one and saves it at once. That makes sure that members reading
 * RecallSetting.Rows[0], and AddTimeSlot, find a row. Time-slot, recall and patient-link rows are
 * added or marked deleted locally, and UpdateRecallSetup validates the pending changes, submits
 * them, merges the server's reply and accepts the changes. The notification flags are bits packed
 * into the single NotifyType column.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.UI.General;
using System.Drawing;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public class RecallData
    {
        /// <summary>
        /// Holds the service's RecallSetting, Recall, RecallTimeDesires, BookingModel and
        /// lnkRecallPatient tables; all edits stay pending here until UpdateRecallSetup.
        /// </summary>
        private DataSet _recallData = null;
        private int _patientID = -1;
        readonly CallingSettings _callingSettings = new CallingSettings();
        /// <summary>
        /// Starts with the mail, SMS and printed-card bits all set, but it is only exposed through
        /// NotifyType and is separate from the NotifyType column of the RecallSetting row.
        /// </summary>
        private int _notifyType = (int)NotifiType.Mail | (int)NotifiType.SMS | (int)NotifiType.PrintedCard;


        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="patientID">The patient-id of the patient for whom we are creating recalls. Supply value -1 to :VIEW/EDIT RECALLS</param>
        public RecallData(int patientID)
        {
            _patientID = patientID;
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            _recallData = opusGlobal.SchedulerWebService.GetRecallSetupByPatientID(patientID);
            _callingSettings.InitializeSettings();

            // Creating and saving the setting row here is what lets the later Rows[0] accesses and
            // AddTimeSlot assume the row exists.
            if (!HasRecallSetting())
            {
                NewRecallSetting();
                UpdateRecallSetup();
            }

        }

        /// <summary>
        /// Deletes the defined timeslot.
        /// </summary>
        /// <param name="timeSlotGUID">The GUID of the timeslot to delete.</param>
        public void DeleteTimeSlot(string timeSlotGUID)
        {
            // Only the first match is marked deleted; the row stays in the table in Deleted state
            // until the changes are accepted.
            DataRow[] rows = GetTimeSlotTable().Select("RecallTimeDesiresGUID = '" + timeSlotGUID + "'");
            if (rows.Length > 0)
                rows[0].Delete();
        }

        /// <summary>
        /// Adds a timeslot for the defined date and time window.
        /// </summary>
        /// <param name="dayIndex">The day to select. 0 = Monday, 1 = Tuesday, 2 = Wednesday, 3 = Thursday, 4 = Friday, 5 = Saturday, 6 = Sunday</param>
        /// <param name="startTime">The first time available for this timeslot.</param>
        /// <param name="endTime">The last time available for this timeslot.</param>
        /// <returns>Returns the newly created Booking element.</returns>
        public Booking AddTimeSlot(int dayIndex, DateTime startTime, DateTime endTime)
        {
            DataRow dr = _recallData.Tables["RecallTimeDesires"].NewRow();
            // Links the slot to the first RecallSetting row, which the constructor guarantees
            // exists.
            dr["RecallSetting_GUID"] = GetTable("RecallSetting").Rows[0]["RecallSettingGUID"];
            dr["RecallTimeDesiresGUID"] = Guid.NewGuid();
            dr["DayIndex"] = dayIndex;
            dr["StartTime"] = startTime;
            dr["EndTime"] = endTime;
            _recallData.Tables["RecallTimeDesires"].Rows.Add(dr);
            // The count is taken after the add, so the first slot gets ID 2, matching the i + 2
            // numbering in GetAllTimeSlots.
            return GetTimeSlot(_recallData.Tables["RecallTimeDesires"].Rows.Count + 1, dr["RecallTimeDesiresGUID"].ToString(), startTime, endTime);
        }

        /// <summary>
        /// Returns a DataTable containing all booking models available.
        /// </summary>
        /// <returns>Returns a DataTable containing all booking models available.</returns>
        public DataTable GetBookingModelTable()
        {
            return RecallDS.Tables["BookingModel"];
        }

        /// <summary>
        /// Builds a placeholder "No bookingmodel" row with ID -1 without adding it to the table;
        /// the caller decides whether to insert it.
        /// </summary>
        internal DataRow GetEmptyBookingRow()
        {
            DataRow dr = _recallData.Tables["BookingModel"].NewRow();
            dr["BookingModelID"] = -1;
            dr["BookingCategory_GUID"] = Guid.NewGuid();
            dr["BookingModelName"] = "No bookingmodel";
            dr["Duration"] = DBNull.Value;
            dr["Description"] = DBNull.Value;
            return dr;
        }

        /// <summary>
        /// Checks for the existence of recalls for this customer.
        /// </summary>
        public bool HasRecalls() {
            return RecallDS.Tables["Recall"].Rows.Count > 0;
        }

        /// <summary>
        /// Returns a DataTable containing the desired timeslots.
        /// </summary>
        public DataTable GetTimeSlotTable()
        {
            return _recallData.Tables["RecallTimeDesires"];
        }

        /// <summary>
        /// Returns a Booking[] of all timeslots.
        /// </summary>
        public Booking[] GetAllTimeSlots()
        {
            // Rows.Count still includes rows marked Deleted, so their number is subtracted to size
            // the array; for example, 5 rows with 2 deleted give an array of 3.
            int addBecauseOfdeleteCountError = 0;
            // GetChanges returns null when no row is in Deleted state, hence the null check.
            DataTable deletetable = this.GetTimeSlotTable().GetChanges(DataRowState.Deleted);
            if (deletetable != null)
            {
                addBecauseOfdeleteCountError = deletetable.Rows.Count;
            }
            Booking[] timeSlots = new Booking[GetTimeSlotTable().Rows.Count - addBecauseOfdeleteCountError];

            Booking tmpBooking = null;
            DateTime startTime, endTime;
            int i = 0;
            foreach (DataRow dr in GetTimeSlotTable().Rows)
            {
                if (dr.RowState != DataRowState.Deleted)
                {
                    byte dayIndex = (byte)dr["DayIndex"];
                    startTime = (DateTime)dr["StartTime"];
                    endTime = (DateTime)dr["EndTime"];
                    // IDs start at 2 and go up only for rows that are not deleted, so the
                    // numbering stays dense after deletions.
                    tmpBooking = GetTimeSlot(i + 2, dr["RecallTimeDesiresGUID"].ToString(), startTime, endTime);
                    timeSlots[i++] = tmpBooking;
                }
            }
            return timeSlots;
        }

        /// <summary>
        /// Wraps a desired time window as a Booking for display, using the active customer and
        /// fixed colours, with the slot GUID as its BookingGUID.
        /// </summary>
        private Booking GetTimeSlot(int timeSlotID, string timeSlotGUID, DateTime startTime, DateTime endTime)
        {
            //Determine the duration of the bookingModel
            int hourDiff = endTime.Hour - startTime.Hour;
            // Only the hour and minute parts count, so the date parts are ignored; 09:30 to 11:15
            // gives 2 * 60 + (15 - 30) = 105 minutes.
            int minuteDiff = endTime.Minute - startTime.Minute;
            int duration = hourDiff * 60 + minuteDiff;

            string headerText = startTime.ToShortTimeString() + " - " + endTime.ToShortTimeString();
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Booking tmpBooking = new Booking(null, null, (Patient)opusGlobal.ActiveCustomer, timeSlotID, 0, 0, "", "", startTime, duration, headerText, "", Color.SteelBlue, Color.Red, Color.Magenta, true, "", 0);
            tmpBooking.BookingGUID = timeSlotGUID;
            return tmpBooking;
        }

        /// <summary>
        /// Returns the other side of each link that is not marked deleted, reading the two patient
        /// IDs by column position rather than by name.
        /// </summary>
        public int[] GetLinkedPatients()
        {
            List<int> linkedPatients = new List<int>();

            foreach (DataRow patientLinks in _recallData.Tables["lnkRecallPatient"].AsEnumerable().Where( r => r.RowState != DataRowState.Deleted) )
            {
                int pt1 = int.Parse(patientLinks.ItemArray[0].ToString());
                int pt2 = int.Parse(patientLinks.ItemArray[1].ToString());

                if (pt1 != pt2)
                {
                    // Whichever ID is not this patient's is the linked one; for example, a row (7,
                    // 12) with _patientID 7 yields 12, and a row (12, 7) also yields 12.
                    int linkedPatientId = pt1 != _patientID ? pt1 : pt2;
                    // Zero or negative IDs are skipped.
                    if (linkedPatientId > 0)
                    {
                        linkedPatients.Add(linkedPatientId);
                    }
                }
            }
            return linkedPatients.ToArray();
        }

        /// <summary>
        /// Removes all links to the selected patient.
        /// </summary>
        /// <param name="custID">The id of the patient we want to remove link to.</param>
        public void DeleteLinkedPatient(int custID) {
            // Removes links in either direction; the rows are only marked deleted, so
            // UpdateRecallSetup later sends them as deletions.
            DataRow[] linksToDelete = _recallData.Tables["lnkRecallPatient"].Select(
             "Patient_ID1 = " + custID + " OR Patient_ID2 = " + custID);

            foreach (DataRow deleteRow in linksToDelete)
                deleteRow.Delete();
        }

        /// <summary>
        /// Returns the name of the selected patient.
        /// </summary>
        /// <param name="patientID">The id of the patient we want the name of.</param>
        /// <returns>Returns a string representing the full name of the indicated customer-id.</returns>
        public string GetNameForPatient(int patientID) {

            OpusGlobal og = OpusGlobal.Instance();
            DataSet ds = og.MainWebService.GetPatientDynamicByID(PatientDataSelection.ActorInfo, patientID);
            // Returns null when the service finds no patient with that ID.
            if (ds.Tables[0].Rows.Count > 0)
            {
                return ds.Tables[0].Rows[0]["FirstName"].ToString() + " " + ds.Tables[0].Rows[0]["LastName"].ToString();
            }
            return null;
        }

        /// <summary>
        /// Creates the link on the server right away, then mirrors it as a new local row so
        /// GetLinkedPatients shows it without reloading.
        /// </summary>
        public bool AddPatientLink(int patientLinkID) {

            bool success = false;

            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // The check compares against the globally active customer, not _patientID.
            if (opusGlobal.ActiveCustomer.ActorID == patientLinkID)
            {
                // Ensure that the customer cannot be linked to itself
                UserMessage.ShowWarning(Properties.Resources.RecallData_Patient_LinkToItself_Message);
                return false;
            }
            success = opusGlobal.SchedulerWebService.LinkRecallPatients(_patientID, patientLinkID);

            if (success)
            {
                DataSet fullnameDs = opusGlobal.MainWebService.GetPatientDynamicByID(PatientDataSelection.ActorInfo, patientLinkID);
                // The name is built here but not used afterwards.
                string newFullname = fullnameDs.Tables[0].Rows[0]["FirstName"].ToString() + " " + fullnameDs.Tables[0].Rows[0]["LastName"].ToString();

                DataRow activeLinks = _recallData.Tables["lnkRecallPatient"].NewRow();
                activeLinks["Patient_ID1"] = _patientID;
                activeLinks["Patient_ID2"] = patientLinkID;
                _recallData.Tables["lnkRecallPatient"].Rows.Add(activeLinks);
            }
            else
            {
                // The resource text holds literal "\n" sequences, which are turned into real line
                // breaks before display.
                UserMessage.ShowWarning(Properties.Resources.frmRecall_msgNoMatch_Text.Replace("\\n", "\n"));
            }
            return success;
        }

        /// <summary>
        /// Ensures that no errors are made during update of the recalls.
        /// Especially checks for passed dates on the next recall !
        /// </summary>
        /// <param name="changes">A DataSet of all changes made</param>
        /// <returns>Returns true if the dataintegrity is OK and we can continue the save process.</returns>
        public bool EnsureDataIntegrity(DataSet changes)
        {
            DateTime recallDate;
            DataTable recalls = changes.Tables["Recall"];

            // The checks are done in order, and the first failure shows a message and stops the
            // save. A missing duration, a duration under 5 minutes, or a missing interval are
            // errors.
            foreach (DataRow dr in recalls.Rows)
            {
                if (dr.RowState != DataRowState.Deleted)
                {
                    if (dr["BookingDuration"] == DBNull.Value)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmRecall_msgDuration_Text);
                        return false;
                    }
                    if (int.Parse(dr["BookingDuration"].ToString()) < 5)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmRecall_msgDuration_min5_Text);
                        return false;
                    }

                    if (dr["RecallInterval"] == DBNull.Value)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmRecall_msgInterval_Text);
                        return false;
                    }
                    // The cast needs NextRecall to be set; NewRecall leaves it DBNull.
                    recallDate = (DateTime)dr["NextRecall"];
                    // A past next-recall date only shows a notice and returns true, so the save
                    // continues and the remaining rows are not checked.
                    if (recallDate < DateTime.Now)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmRecall_msgPassDateRev_Text);
                        return true;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Updates the recall-setup by the selected changes.
        /// </summary>
        public int UpdateRecallSetup()
        {
            int retValue = 0;

            // Only added, modified and deleted rows are sent, not the whole DataSet.
            DataSet dsUpdateRecall = _recallData.GetChanges();

            if (EnsureDataIntegrity(dsUpdateRecall))
            {
                OpusGlobal og = OpusGlobal.Instance();
                DataSet dsUpdateRecallResult = og.SchedulerWebService.UpdateRecallSetup(dsUpdateRecall);

                if (dsUpdateRecallResult != null)
                    _recallData.Merge(dsUpdateRecallResult, false);
           
                // Accepting the changes marks every row Unchanged and removes deleted rows, so the
                // next GetChanges holds only edits made after this save. This runs even when the
                // service returns null.
                _recallData.AcceptChanges();
            }
            else
            {
                // Returns 0 when the changes were submitted and 1 when validation stopped the
                // save.
                retValue = 1;
            }
            return retValue;
        }

        public bool HasRecallSetting()
        {
            return GetTable("RecallSetting").Rows.Count > 0;
        }

        /// <summary>
        /// Creates a new DataRow for the recallSetting table, and adds the row to the table.
        /// </summary>
        public void NewRecallSetting() {
            DataTable dtRecallSetting = GetTable("RecallSetting");

            DataRow drRecallSetting = dtRecallSetting.NewRow();
            drRecallSetting["RecallSettingGUID"] = Guid.NewGuid();
            drRecallSetting["Patient_ID"] = _patientID;
            // The new row takes the configured standard notification, not the _notifyType field.
            drRecallSetting["NotifyType"] = _callingSettings.StandardNotification;
            drRecallSetting["Notes"] = "";
            drRecallSetting["TimeDesires"] = 0;
            drRecallSetting["SelfCaller"] = 0;
            drRecallSetting["Blank"] = 0;
            dtRecallSetting.Rows.Add(drRecallSetting);
        }

        /// <summary>
        /// Adds an empty recall for the current patient, employee and business. Interval, next date
        /// and duration stay DBNull, so EnsureDataIntegrity rejects the row until the user fills
        /// them in. It returns true in every case.
        /// </summary>
        public bool NewRecall() {
            DataTable dtRecall = GetTable("Recall");

            DataRow drRecall = dtRecall.NewRow();
            OpusGlobal og = OpusGlobal.Instance();

            drRecall["RecallGUID"] = Guid.NewGuid();
            drRecall["Patient_ID"] = _patientID;
            drRecall["Employee_ID"] = og.ActiveEmployee.ActorID;
            drRecall["Business_ID"] = og.ActiveBusiness.ActorID;
            drRecall["BookingModel_ID"] = DBNull.Value;
            drRecall["RecallInterval"] = DBNull.Value;
            drRecall["NextRecall"] = DBNull.Value;
            drRecall["LastRecall"] = DBNull.Value;
            drRecall["BookingDuration"] = DBNull.Value;
            drRecall["SchedulerText"] = "";
            drRecall["Notes"] = "";

            dtRecall.Rows.Add(drRecall);

            return true;
        }   
        
        public bool HasTimeDesires
        {
            get { 
                // Anything other than the text "False" counts as true, including an empty string
                // from DBNull.
                return this.GetTable("RecallSetting").Rows[0]["TimeDesires"].ToString() == "False" ? false : true; 
            }
            set {
                // BeginEdit and EndEdit wrap the change as a single edit of the row.
                this.RecallDS.Tables["RecallSetting"].Rows[0].BeginEdit();
                this.GetTable("RecallSetting").Rows[0]["TimeDesires"] = value;
                this.RecallDS.Tables["RecallSetting"].Rows[0].EndEdit();
            }
        }

        public bool IsSelfCaller {
            get {
                // Unlike HasTimeDesires, an empty value (DBNull) is read as false here.
                if (this.GetTable("RecallSetting").Rows[0]["SelfCaller"].ToString() == "False" || this.GetTable("RecallSetting").Rows[0]["SelfCaller"].ToString()=="")
                    return false;
                return true;
            }
            set {
                this.GetTable("RecallSetting").Rows[0]["SelfCaller"] = value;
            }
        }

        public bool IsBlankAppointment {
            get {
                if (this.GetTable("RecallSetting").Rows[0]["Blank"].ToString() == "False" || this.GetTable("RecallSetting").Rows[0]["Blank"].ToString()=="")
                    return false;
                return true;
            }
            set {
                this.GetTable("RecallSetting").Rows[0]["Blank"] = value;
            }
        }

        public bool IsNotifiedByPrintedCard {
            get
            {
                try
                {
                    // A NotifyType that cannot be parsed, such as DBNull, throws inside the try
                    // and is read as "not notified".
                    if ((int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString()) & (int)NotifiType.PrintedCard) != 0)
                        return true;
                }
                catch (Exception) { }

                return false;
            }
            set {
                // The bit is flipped only when the requested state differs from the current one,
                // so the XOR always moves the flag in the requested direction; setting true when
                // it is already set changes nothing.
                if ((value && !this.IsNotifiedByPrintedCard) || (!value && this.IsNotifiedByPrintedCard)){
                    int notificationType = int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString());
                    // For example, clearing the printed-card bit from a value holding mail, SMS
                    // and card leaves only mail and SMS.
                    notificationType ^= (int)NotifiType.PrintedCard;
                    this.GetTable("RecallSetting").Rows[0]["NotifyType"] = notificationType;
                }
            }
        }

        public bool IsNotifiedByEmail {
            get
            {
                try
                {
                    if ((int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString()) & (int)NotifiType.Mail) != 0)
                        return true;
                }
                catch (Exception) { }

                return false;
            }
            set {
                // The same toggle rule applies here for the mail bit: it is flipped only on a real
                // change of state.
                if ((value && !this.IsNotifiedByEmail) || (!value && this.IsNotifiedByEmail))
                {
                    int notificationType = int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString());
                    notificationType ^= (int)NotifiType.Mail;
                    this.GetTable("RecallSetting").Rows[0]["NotifyType"] = notificationType;
                }
            }
        }

        public bool IsNotifiedBySMS {
            get
            {
                try
                {
                    if ((int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString()) & (int)NotifiType.SMS) != 0) 
                        return true;
                }
                catch (Exception) { }

                return false;
            }
            set {
                // The same toggle rule applies here for the SMS bit.
                if ((value && !this.IsNotifiedBySMS) || (!value && this.IsNotifiedBySMS))
                {
                    int notificationType = int.Parse(this.GetTable("RecallSetting").Rows[0]["NotifyType"].ToString());
                    notificationType ^= (int)NotifiType.SMS;
                    this.GetTable("RecallSetting").Rows[0]["NotifyType"] = notificationType;
                }
            }
        }

        public string RecallSettingNote
        {
            get { return this.GetTable("RecallSetting").Rows[0]["Notes"].ToString(); }
            set { this.GetTable("RecallSetting").Rows[0]["Notes"] = value; }
        }

        /// <summary>
        /// Replacing the DataSet swaps the data that every other member reads and writes.
        /// </summary>
        public DataSet RecallDS { get { return this._recallData; } set { _recallData = value; } }

        public DataTable GetTable(string tableName)
        {
            return _recallData.Tables[tableName];
        }

        /// <summary>
        /// Reads and writes only the in-memory field; the stored RecallSetting.NotifyType column is
        /// handled by the IsNotifiedBy properties.
        /// </summary>
        public int NotifyType
        {
            get { return _notifyType; }
            set { _notifyType = value; }
        }
    }
}
