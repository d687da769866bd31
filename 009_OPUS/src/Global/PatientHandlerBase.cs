/*
 * Wraps one patient record for the client, built from a given row or fetched by ID from the main
 * web service. It caches derived flags on the Patient data object and passes single-field updates
 * to the web services. The constructors load the row and, except in the simple variant, call
 * RefreshData, which runs the patient-specific refreshes before the base refresh. The refresh and
 * update methods take the patient's ActorID through the Data property, which builds a Patient from
 * drActor the first time it is read. Several of them then notify the OpusGlobal singleton, under
 * the conditions noted at each call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using OPUS.DataAccess.Scheduler;

namespace OPUS.Global
{
    /// <summary>
    /// Abstract, so a concrete handler derives from it. It sets _actorIsSimple in every
    /// constructor, which decides whether a full Patient or only a PatientSimple is built from the
    /// row.
    /// </summary>
    public abstract class PatientHandlerBase : CustomerHandler
    {
        #region Fields
        /// <summary>
        /// Holds the last name computed by the RespEmployeeFullName getter, or a value assigned
        /// through its setter until the next read.
        /// </summary>
        private string _respEmployeeFullName = "";
        /// <summary>
        /// Captured once, when the handler is created. Only DeleteOldGhostBookings reads it, to
        /// take the LoginInfo for the WaitingListModifier.
        /// </summary>
        OpusGlobal _opusGlobal = OpusGlobal.Instance();
        #endregion

        #region Constructors
        public PatientHandlerBase()
        {
            _actorIsSimple = false;
        }
        /// <summary>
        /// The base constructor gets the row first; _mainActor is then replaced with a full Patient
        /// so that RefreshData works on patient fields.
        /// </summary>
        public PatientHandlerBase(DataRow dr) : base(dr)
        {
            _actorIsSimple = false;
            this._mainActor = new OPUS.Data.Main.Patient(dr);
            this.RefreshData();
        }
        /// <summary>
        /// Loads the Basic selection of the patient. If the Patient table is missing or empty,
        /// drActor and _mainActor are left as the base set them, yet RefreshData still runs.
        /// </summary>
        public PatientHandlerBase(int actorID)
        {
            _actorIsSimple = false;
            DataSet dsPat = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.Basic, actorID);
            if (dsPat.Tables.Contains("Patient") && dsPat.Tables["Patient"].Rows.Count > 0)
            {
                this.drActor = dsPat.Tables["Patient"].Rows[0];
                this._mainActor = new OPUS.Data.Main.Patient(this.drActor);
            }
            this.RefreshData();
        }
        /// <summary>
        /// With patientSimple true, only a PatientSimple is built and RefreshData is skipped, so
        /// the derived flags on Data are not computed. With false, it behaves like the
        /// single-argument constructor, except that RefreshData runs only when a row was found.
        /// </summary>
        public PatientHandlerBase(int actorID, bool patientSimple)
        {
            _actorIsSimple = patientSimple;
            DataSet dsPat = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.Basic, actorID);
            if (dsPat.Tables.Contains("Patient") && dsPat.Tables["Patient"].Rows.Count > 0)
            {
                this.drActor = dsPat.Tables["Patient"].Rows[0];
                if (_actorIsSimple)
                    this._simpleActor = new OPUS.Data.Main.PatientSimple(this.drActor);
                else
                {
                    this._mainActor = new OPUS.Data.Main.Patient(this.drActor);
                    this.RefreshData();
                }
            }
        }
        #endregion

        #region Refresh
        /// <summary>
        /// Order matters: RefreshTreatmentDone reads HasQuitted from Data, and the four patient
        /// refreshes run before base.RefreshData.
        /// </summary>
        public override void RefreshData()
        {
            RefreshHasAppointment();
            RefreshHasOrthoAgreement();
            RefreshHasWaitingList();
            RefreshTreatmentDone();
            base.RefreshData();
        }
        #endregion

        #region Properties
        /// <summary>
        /// Hides the base Data with a Patient-typed view. The getter builds the Patient lazily from
        /// drActor. The cast fails if _mainActor holds another actor type, such as the
        /// PatientSimple made by the simple constructor.
        /// </summary>
        public new OPUS.Data.Main.Patient Data
        {
            get
            {
                if (this._mainActor == null)
                {
                    this._mainActor = new OPUS.Data.Main.Patient(this.drActor);
                }
                return (OPUS.Data.Main.Patient)this._mainActor;
            }
            set
            {
                this._mainActor = value;
            }
        }
        //Responsible employee i full navn
        public string RespEmployeeFullName
        {
            // Recomputed from RespEmployee_ID on every read, so a value given to the setter is
            // replaced the next time the property is read.
            get
            {
                this._respEmployeeFullName = this.GetEmployeeDisplayedName(this.Data.RespEmployee_ID);
                return this._respEmployeeFullName;
            }
            set { this._respEmployeeFullName = value; }
        }
        /// <summary>
        /// Looks the employee up in the cached Employee control table by actor ID. It returns an
        /// empty string when no row matches or DisplayedName is null.
        /// </summary>
        private string GetEmployeeDisplayedName(int employeeID)
        {
            string displayedName = "";
            OPUS.Data.Main.DSControlFiller.EmployeeRow dr = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employeeID);
            if (dr != null && !dr.IsDisplayedNameNull())
            {
                displayedName = dr.DisplayedName;
            }
            return displayedName;
        }
        /// <summary>
        /// When ShowPhone_ID is set, the phone comes from that guardian rather than from the base
        /// list text. If the guardian lookup gives nothing, the result is an empty string.
        /// </summary>
        public override string DisplayedPhoneInCustomerList
        {
            get
            {
                string phone = "";
                OpusGlobal oGlobal = OpusGlobal.Instance();
                // Non-null numbers are appended in the order work, home, mobile, each after its
                // resource label with no extra separator. For example, Work "111" and Mobile "222"
                // give WorkLabel + "111" + MobileLabel + "222".
                if (this.Data.ShowPhone_ID != 0)
                {
                    DataSet dsGro = oGlobal.MainWebService.GetGuardianByID(this.Data.ShowPhone_ID);
                    if (dsGro != null && dsGro.Tables["Guardian"].Rows.Count != 0)
                    {
                        DataRow drGro = dsGro.Tables["Guardian"].Rows[0];
                        phone = "";
                        if (drGro["Work"] != DBNull.Value)
                            phone = phone + Properties.Resources.ResText_PhoneWork + drGro["Work"].ToString();
                        if (drGro["Home"] != DBNull.Value)
                            phone = phone + Properties.Resources.ResText_PhoneHome + drGro["Home"].ToString();
                        if (drGro["Mobile"] != DBNull.Value)
                            phone = phone + Properties.Resources.ResText_PhoneMobile + drGro["Mobile"].ToString();
                    }
                }
                else
                    phone = base.DisplayedPhoneInCustomerList;
                return phone;
            }
        }
        #endregion

        #region Function

        /// <summary>
        /// Cleared first, then set true when the service returns at least one row in its
        /// KjoBehAvtale table for this ActorID.
        /// </summary>
        public void RefreshHasOrthoAgreement()
        {
            this.Data.HasOrthoAgreement = false;
            DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientHasOrthoAgreementByActorID(this.Data.ActorID);
            if (ds != null && ds.Tables["KjoBehAvtale"].Rows.Count != 0)
            {
                this.Data.HasOrthoAgreement = true;
            }
        }
        
        /// <summary>
        /// The flag is true only if the first cell of the first Booking row is a nonzero int. A
        /// value of 3 sets it, and 0 or no rows leaves it false.
        /// </summary>
        public void RefreshHasAppointment()
        {
            this.Data.HasAppointment = false;
            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetPatientHasAppointments(this.Data.ActorID);
            if (ds != null && ds.Tables["Booking"].Rows.Count != 0 && (int)ds.Tables["Booking"].Rows[0][0] != 0)
            {
                this.Data.HasAppointment = true;
            }
            // The global appointment refresh is skipped for ActorID 0.
            if (this.Data.ActorID != 0)
                OpusGlobal.Instance().RefreshPatientAppointments(null); 
        }
        /// <summary>
        /// Stays false unless the patient has not quit and the application is the Swedish
        /// stand-alone dental variant. Only then is the dental service asked for Journal rows.
        /// </summary>
        public void RefreshTreatmentDone()
        {
            this.Data.TreatmentDone = false;
            if (!this.Data.HasQuitted &&
                        OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Sweden &&
                        OpusGlobal.Instance().App.MajorType == OPUS.Main.MajorApplicationType.Dental &&
                        OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.StandAlone)
            {
                DataSet ds = OpusGlobal.Instance().DentalWebService.GetHasTreatmentDoneByPatientID(this.Data.ActorID);
                if (ds != null && ds.Tables["Journal"].Rows.Count != 0)
                {
                    this.Data.TreatmentDone = true;
                }
            }
        }

        /// <summary>
        /// With no drActor, it returns before clearing anything, so the four list flags keep their
        /// earlier values.
        /// </summary>
        public void RefreshHasWaitingList()
        {
            if (drActor == null)
                return;

            this.Data.HasWaitingList = false;
            this.Data.HasAbsenteeList = false;
            this.Data.HasCancelledList = false;
            this.Data.HasQSList = false;

            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingDynamic(OPUS.Data.Scheduler.WaitingListDataSelection.GhostBooking, 0, 0, this.Data.ActorID, false);
            
            // Runs before the flags are read, so type-5 rows whose original booking has already
            // started are dropped and do not set HasQSList.
            DeleteOldGhostBookings(ref ds);
            
            DataView dv = ds.Tables["GhostBooking"].DefaultView;
            if (dv.Table.Rows.Count != 0)
            {
                // Every remaining row is checked against each GhostType: 1 sets HasWaitingList, 2
                // HasAbsenteeList, 3 HasCancelledList and 5 HasQSList. Other types set nothing,
                // and several flags can end up true.
                foreach (DataRow dr in dv.Table.Rows)
                {
                    if (Convert.ToInt32(dr["GhostType"]) == 1)
                        this.Data.HasWaitingList = true;
                    if (Convert.ToInt32(dr["GhostType"]) == 2)
                        this.Data.HasAbsenteeList = true;
                    if (Convert.ToInt32(dr["GhostType"]) == 3)
                        this.Data.HasCancelledList = true;
                    if (Convert.ToInt32(dr["GhostType"]) == 5)
                        this.Data.HasQSList = true;
                }
            }
            // As with appointments, the global waiting-list refresh is skipped for ActorID 0.
            if (this.Data.ActorID != 0)
                OpusGlobal.Instance().RefreshCustomerHasWaitingList(null);
        }

        public void UpdateOrthoRefund(short refund)
        {
            OpusGlobal.Instance().MainWebService.UpdateOrthoRefund(this.Data.ActorID, refund);
        }

        /// <summary>
        /// Looks only at GhostType 5 rows in the GhostBooking table and matches them to rows in the
        /// same DataSet's Booking table by GhostBookingID.
        /// </summary>
        private void DeleteOldGhostBookings(ref DataSet _ds)
        {
            List<DataRow> drsToDelete = new List<DataRow>();
            IEnumerable<DataRow> rows = _ds.Tables["GhostBooking"].AsEnumerable().Where<DataRow>(r => Convert.ToInt32(r["GhostType"]) == 5);
            foreach (DataRow dr in rows)
            {
                int ghostBookingID = (int)dr["GhostBookingID"];
                // Rows are filtered in memory. Field<int> throws if a Booking row has a null
                // GhostBookingID.
                DataView dvQSBookings = _ds.Tables["Booking"].AsEnumerable().Where<DataRow>(b => b.Field<int>("GhostBookingID") == ghostBookingID).AsDataView();
                // No matching booking: the ghost booking is deleted on the server through a
                // WaitingListModifier, and the row stays in the local table.
                if (dvQSBookings.Count == 0)
                {
                    WaitingListModifier waitingListModifier = new WaitingListModifier();
                    waitingListModifier.LoginInfo = _opusGlobal.LoginInfo;
                    waitingListModifier.DeleteGhostBookingID(ghostBookingID);
                }
                else
                {
                    // Fetches only the start and end of the original booking. If its start is
                    // before now, the entry is removed from the waiting list on the server, and
                    // the row is queued for local removal.
                    DataSet dsBook = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(OPUS.Data.Scheduler.BookingDataSelection.StartEnd, long.Parse(dr["OriginalBooking_ID"].ToString()));
                    if (dsBook.Tables["Booking"].Rows.Count > 0)
                    {
                        if (Convert.ToDateTime(dsBook.Tables["Booking"].Rows[0]["Start"]) < DateTime.Now)
                        {
                            OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(long.Parse(dr["OriginalBooking_ID"].ToString()), false);
                            drsToDelete.Add(dr);
                        }
                    }
                }
            }
            // Removal happens after the enumeration, because removing rows from the table while
            // iterating the query over it would break the enumeration.
            foreach (DataRow ghostDr in drsToDelete)
            {
                _ds.Tables["GhostBooking"].Rows.Remove(ghostDr);
                _ds.Tables["GhostBooking"].AcceptChanges();
            }
        }
        /// <summary>
        /// Records the recall with the active employee's actor ID and today's date; the date has no
        /// time part.
        /// </summary>
        public void UpdateNextRecall()
        {
            OpusGlobal.Instance().UpdateNextRecall(this.Data.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID, DateTime.Today);
        }

        //************************
        // Funksjonality for å hente bildetaking av tenner og kjever fra Main databasen
        // De felt som definerer nåværende tilstand ligger i den vanlige tabellen Patient

        // Hjelpefunksjoner som setter newDate
        // Kun benyttes internt i klassen og for metodene som ligger som is_property i databasen.
        private void SetExaminationDate(DateTime newDate, bool setDateToNull)
        {
            // With setDateToNull, the local field gets default(DateTime), which is
            // DateTime.MinValue, and newDate is ignored. The other three Set helpers follow the
            // same rule.
            if (setDateToNull)
                this.Data.ExaminationDate = new DateTime();
            else
                this.Data.ExaminationDate = newDate;
        }
        private void SetOPGDate(DateTime newDate, bool setDateToNull)
        {
            if (setDateToNull)
                this.Data.OPGDate = new DateTime();
            else
                this.Data.OPGDate = newDate;
        }
        private void SetXRayDate(DateTime newDate, bool setDateToNull)
        {
            if (setDateToNull)
                this.Data.XRayDate = new DateTime();
            else
                this.Data.XRayDate = newDate;
        }
        private void SetBWDate(DateTime newDate, bool setDateToNull)
        {
            if (setDateToNull)
                this.Data.BWDate = new DateTime();
            else
                this.Data.BWDate = newDate;
        }

        // Metoder som med parameter for dato og setDateToNull oppdaterer data i databasen
        public void UpdateExaminationDate(DateTime newDate, bool setDateToNull)
        {
            // The service is written first and the local Data copy second. The global refresh runs
            // only when this patient is the active customer. The OPG, XRay and BW updates below
            // follow the same order.
            OpusGlobal.Instance().MainWebService.UpdateExaminationDate(this.Data.ActorID, newDate, setDateToNull);
            SetExaminationDate(newDate, setDateToNull);
            if (this.Data.ActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
                OpusGlobal.Instance().RefreshPatientExaminationDate(null);
            }

        }
        public void UpdateOPGDate(DateTime newDate, bool setDateToNull)
        {
            OpusGlobal.Instance().MainWebService.UpdateOPGDate(this.Data.ActorID, newDate, setDateToNull);
            SetOPGDate(newDate, setDateToNull);
            if (this.Data.ActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
                OpusGlobal.Instance().RefreshPatientOPGDate(null);
            }
        }
        public void UpdateXRayDate(DateTime newDate, bool setDateToNull)
        {
            OpusGlobal.Instance().MainWebService.UpdateXRayDate(this.Data.ActorID, newDate, setDateToNull);
            SetXRayDate(newDate, setDateToNull);
            if (this.Data.ActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
                OpusGlobal.Instance().RefreshPatienXRayDate(null);
            }
        }
        public void UpdateBWDate(DateTime newDate, bool setDateToNull)
        {
            OpusGlobal.Instance().MainWebService.UpdateBWDate(this.Data.ActorID, newDate, setDateToNull);
            SetBWDate(newDate, setDateToNull);
            if (this.Data.ActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
            {
                OpusGlobal.Instance().RefreshPatientBWDate(null);
            }
        }

        /// <summary>
        /// This method and the ones below it only call the service with the patient's ActorID.
        /// Unlike the date updates, none of them changes any field on Data.
        /// </summary>
        public void UpdateImpressionTray(string trayValueLower, string trayValueUpper)
        {
            OpusGlobal.Instance().MainWebService.UpdateImpressionTray(this.Data.ActorID, trayValueLower, trayValueUpper);
        }
        public DataSet GetImpressionTray()
        {
            return OpusGlobal.Instance().MainWebService.GetImpressionTray(this.Data.ActorID);
        }
        public void UpdatePatientClass(short patientClass)
        {
            OpusGlobal.Instance().MainWebService.UpdatePatientClass(this.Data.ActorID, patientClass);
        }

        public void UpdateBoxNumber(string boxNo)
        {
            OpusGlobal.Instance().MainWebService.UpdateBoxNumber(this.Data.ActorID, boxNo);
        }
        /// <summary>
        /// The five risk updates each send one short value. The code does not check it against any
        /// range.
        /// </summary>
        public void UpdateLastCariesRisk(short risk)
        {
            OpusGlobal.Instance().MainWebService.UpdateLastCariesRisk(this.Data.ActorID, risk);
        }

        public void UpdateLastParodontitisRisk(short risk)
        {
            OpusGlobal.Instance().MainWebService.UpdateLastParodontitisRisk(this.Data.ActorID, risk);
        }
        public void UpdateLastTechnicalRisk(short risk)
        {
            OpusGlobal.Instance().MainWebService.UpdateLastTechnicalRisk(this.Data.ActorID, risk);
        }
        public void UpdateLastGeneralRisk(short risk)
        {
            OpusGlobal.Instance().MainWebService.UpdateLastGeneralRisk(this.Data.ActorID, risk);
        }
        public void UpdateLastSubscriptionRisk(short risk)
        {
            OpusGlobal.Instance().MainWebService.UpdateLastSubscriptionRisk(this.Data.ActorID, risk);
        }
        // For 049's Patient.UpdatePatientSubscription, after 007's frmJrLinje saves a subscription row: the patient's
        // subscription, as the risks beside it are written.
        public void UpdatePatientSubscription(int subscriptionID)
        {
            OpusGlobal.Instance().MainWebService.UpdatePatientSubscription(this.Data.ActorID, subscriptionID);
        }
        #endregion

    }
}
