/*
 * Copies bookings and turns scheduler data sets into the time-slot objects the scheduler draws.
 * CloneBooking builds a new Booking that keeps the source's identifiers, while CloneMultiBooking
 * overwrites an existing booking in place and gives its periods and treatments fresh placeholder
 * IDs. ConvertDataSearchEmptyToTimeSlots, ConvertDataToWorkingHours and ConvertDataToPreblocks
 * read rows from named tables, resolve each row's column through the resources collection or
 * dsResourceList, and fill a TimeSlots collection. Working hours and preblocks are cached in
 * _fetchedWorkingHours and _fetchedPreblocks only for frmScheduler, and are reused unless
 * renewData is set. Preblock tooltips are built last, using names that GetCompanyName and
 * GetEmployeeName load once from the main web service into _businesses and _employess.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using Infragistics.Win.UltraWinEditors;
using System.Text;
using System.Data;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using System.Linq;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
	//-------------------------------------------------------------
	//-------------------------------------------------------------
	public partial class UIScheduler : BaseUI
	{  
        //-------------------------------------------------------------
        internal Booking CloneBooking(Booking _booking)
        {
            // The constructor receives BookingID and BookingHistoryNewBookingID unchanged, so the
            // clone carries the same identity as the source rather than being a new booking; the
            // remaining state is copied member by member below.
            Booking newClone = new Booking(_booking.TsBooking, _booking.Resource, _booking.Patient, _booking.BookingID, _booking.RespEmployeeID, _booking.BusinessID, _booking.Recall_GUID, _booking.RecallBatch_GUID, _booking.Date, _booking.Duration, _booking.Caption, _booking.Description, _booking.Colour, _booking.TreatmentColor, _booking.OwnerColor, _booking.Busy, _booking.EmployeeNo, _booking.BookingHistoryNewBookingID);
            newClone.DentalRecordOK = _booking.DentalRecordOK;
            newClone.RegByUserID = _booking.RegByUserID;
            newClone.RegByUserName = _booking.RegByUserName;
            newClone.Patient = _booking.Patient;
            newClone.CreationTime = _booking.CreationTime;
            newClone.LastModificationTime = _booking.LastModificationTime;
            newClone.IsRecurring = _booking.IsRecurring;
            newClone.BookingCode = _booking.BookingCode;
            newClone.Busy = _booking.Busy;
            newClone.Private = _booking.Private;
            newClone.AllDayEvent = _booking.AllDayEvent;
            newClone.Status = _booking.Status;
            newClone.OriginalBookingID = _booking.OriginalBookingID;
            newClone.SetToBeCalled = _booking.SetToBeCalled;
            newClone.Called = _booking.Called;
            newClone.DeliveryMessageType = _booking.DeliveryMessageType;
            newClone.AnnouncedDidNotTurnUp = _booking.AnnouncedDidNotTurnUp;
            newClone.AnnouncedDidNotTurnUpDate = _booking.AnnouncedDidNotTurnUpDate;
            newClone.SMS = _booking.SMS;
            newClone.SMSSent = _booking.SMSSent;
            newClone.SMSReminder = _booking.SMSReminder;
            newClone.ThankYouForVisitingSms = _booking.ThankYouForVisitingSms;
            newClone.IsThankYouForVisitingSmsSent = _booking.IsThankYouForVisitingSmsSent;
            newClone.HasSalesOfferSms = _booking.HasSalesOfferSms;
            newClone.HasRecallSms = _booking.HasRecallSms;
            newClone.QuickCallSystem = _booking.QuickCallSystem;
            newClone.PatientHasArrived = _booking.PatientHasArrived;
            newClone.BusinessID = _booking.BusinessID;
            newClone.BookingCategoryGUID = _booking.BookingCategoryGUID;
            newClone.PatientColor = _booking.PatientColor;
            newClone.Cost = _booking.Cost;
			newClone.BookingModel_ID = _booking.BookingModel_ID;
            newClone.ChangeInWeb = _booking.ChangeInWeb;
			newClone.CancelInWeb = _booking.CancelInWeb;
			// Virtual is forced to false whatever the source holds, so cloning a virtual booking
			// yields a non-virtual one.
			newClone.Virtual = false;
            newClone.CreatedInWorkScheduleMode = _booking.CreatedInWorkScheduleMode;
            newClone.Description = _booking.Description;

            // Each period is rebuilt as a new Period bound to newClone as its owner, keeping the
            // source PeriodID, times, position and EmployeeID, so the clone's periods are separate
            // Period objects from the source's.
            foreach (Period _period in _booking.Periods)
            {
                Period newPeriod = new Period(_period.PeriodID, newClone, _period.StartHour, _period.StartMinute, _period.Duration, _period.Position, _period.Description, _period.Colour, _period.Pride);
                newPeriod.EmployeeID = _period.EmployeeID;
                newClone.Periods.Add(newPeriod);
            }
            foreach (Treatment _treatment in _booking.Treatments)
            {
                // Treatments keep the source lnkBookingTreatmentID, so the clone still points at
                // the same stored booking-treatment links; price list, insurance price list and
                // dental record references are copied after construction.
                Treatment newTreatment = new Treatment(_treatment.lnkBookingTreatmentID, _treatment.TreatmentGUID, _treatment.Text, _treatment.PrintoutText, _treatment.Price, _treatment.IsMain, _treatment.ItemCodeGroup_ID);
                newTreatment.PriceRateType = _treatment.PriceRateType;
                newTreatment.PriceList_GUID = _treatment.PriceList_GUID;
				newTreatment.InsurancePriceList_GUID = _treatment.InsurancePriceList_GUID;
				newTreatment.DataBookingTreatmentItem = _treatment.DataBookingTreatmentItem;
                newTreatment.DentalRecord_ID = _treatment.DentalRecord_ID;
                newClone.Treatments.Add(newTreatment);
            }

            return newClone;
        }
        //-------------------------------------------------------------
        internal Booking CloneMultiBooking(Booking _originalBooking, Booking _newBooking)
        {
            // Only the start hour, minute and duration come from the original; Date, Resource and
            // BookingID are never assigned here, so the target keeps its own day, column and
            // identity. OriginalBookingID, BookingModel_ID, ChangeInWeb, CancelInWeb,
            // CreatedInWorkScheduleMode and the thank-you, sales-offer and recall SMS flags are
            // not copied either, so the target keeps its own values for those.
            _newBooking.ChangeTime(_originalBooking.StartHour, _originalBooking.StartMinute, _originalBooking.Duration);
            _newBooking.Patient = _originalBooking.Patient;
            _newBooking.RespEmployeeID = _originalBooking.RespEmployeeID;
            _newBooking.BusinessID = _originalBooking.BusinessID;
            _newBooking.Recall_GUID = _originalBooking.Recall_GUID;
            _newBooking.RecallBatch_GUID = _originalBooking.RecallBatch_GUID;
            _newBooking.Caption = _originalBooking.Caption;
            _newBooking.Description = _originalBooking.Description;
            _newBooking.Colour = _originalBooking.Colour;
            _newBooking.TreatmentColor = _originalBooking.TreatmentColor;
            _newBooking.OwnerColor = _originalBooking.OwnerColor;
            _newBooking.Busy = _originalBooking.Busy;
            _newBooking.EmployeeNo = _originalBooking.EmployeeNo;
            _newBooking.DentalRecordOK = _originalBooking.DentalRecordOK;
            _newBooking.RegByUserID = _originalBooking.RegByUserID;
            _newBooking.RegByUserName = _originalBooking.RegByUserName;
            _newBooking.Patient = _originalBooking.Patient;
            _newBooking.CreationTime = _originalBooking.CreationTime;
            _newBooking.LastModificationTime = _originalBooking.LastModificationTime;
            _newBooking.IsRecurring = _originalBooking.IsRecurring;
            _newBooking.BookingCode = _originalBooking.BookingCode;
            _newBooking.Private = _originalBooking.Private;
            _newBooking.AllDayEvent = _originalBooking.AllDayEvent;
            _newBooking.Status = _originalBooking.Status;
            _newBooking.SetToBeCalled = _originalBooking.SetToBeCalled;
            _newBooking.Called = _originalBooking.Called;
            _newBooking.DeliveryMessageType = _originalBooking.DeliveryMessageType;
            _newBooking.AnnouncedDidNotTurnUp = _originalBooking.AnnouncedDidNotTurnUp;
            _newBooking.AnnouncedDidNotTurnUpDate = _originalBooking.AnnouncedDidNotTurnUpDate;
            _newBooking.SMS = _originalBooking.SMS;
            _newBooking.SMSSent = _originalBooking.SMSSent;
            _newBooking.SMSReminder = _originalBooking.SMSReminder;
            _newBooking.QuickCallSystem = _originalBooking.QuickCallSystem;
            _newBooking.PatientHasArrived = _originalBooking.PatientHasArrived;
            _newBooking.BookingCategoryGUID = _originalBooking.BookingCategoryGUID;
            _newBooking.PatientColor = _originalBooking.PatientColor;
			_newBooking.Cost = _originalBooking.Cost;
			// As in CloneBooking, the result is never virtual, whatever the original holds.
			_newBooking.Virtual = false;

            // The target's existing periods are cleared first; without this the copied periods
            // would be appended to the ones it already had.
            _newBooking.Periods.Clear();
            foreach (Period _period in _originalBooking.Periods)
            {
                // PeriodID 0 replaces the source ID, so the copied periods never reuse the
                // original booking's period IDs.
                Period newPeriod = new Period(0, _newBooking, _period.StartHour, _period.StartMinute, _period.Duration, _period.Position, _period.Description, _period.Colour, _period.Pride);
                newPeriod.EmployeeID = _period.EmployeeID;
                _newBooking.Periods.Add(newPeriod);
            }

            // Treatments are cleared for the same reason as periods before being rebuilt from the
            // original.
            _newBooking.Treatments.Clear();
            foreach (Treatment _treatment in _originalBooking.Treatments)
            {
                // -1 replaces lnkBookingTreatmentID, so the copies do not refer to the original
                // booking's treatment link rows.
                Treatment newTreatment = new Treatment(-1, _treatment.TreatmentGUID, _treatment.Text, _treatment.PrintoutText, _treatment.Price, _treatment.IsMain, _treatment.ItemCodeGroup_ID);
                newTreatment.PriceRateType = _treatment.PriceRateType;
                newTreatment.PriceList_GUID = _treatment.PriceList_GUID;
				newTreatment.InsurancePriceList_GUID = _treatment.InsurancePriceList_GUID;
				newTreatment.DataBookingTreatmentItem = _treatment.DataBookingTreatmentItem;
                newTreatment.DentalRecord_ID = _treatment.DentalRecord_ID;
                _newBooking.Treatments.Add(newTreatment);
            }

            // The same instance that was passed in is returned, now changed in place; callers
            // holding _newBooking see the changes without using the return value.
            return _newBooking;
        }
        //-------------------------------------------------------------
		/// <summary>
		/// Return PreblockName with (Expire marking)
		/// </summary>
		private string GetPreblockName(DataRow drPreblock)
		{
            // ToString turns a DBNull name into an empty string. The expired prefix is added only
            // when ExpireDate is set and strictly earlier than the current local time: an
            // ExpireDate of yesterday gives the prefix, a null ExpireDate or one later today
            // leaves the name as is.
            string name = drPreblock["Name"].ToString();
            //Expire marking for web preblock
            if (drPreblock["ExpireDate"] != DBNull.Value &&
                DateTime.Compare((DateTime)drPreblock["ExpireDate"], DateTime.Now) < 0)
            {
                //Is prefix with (EXPIRED)
                name = Properties.Resources.frmPreblockUpdate_ExpiredFlagg + " " + name;
            }
            return name;
        }
        //-------------------------------------------------------------
        private void CreatePreBlockToolTipText(PreBlock preBlock)
        {
            // Both lookups load their whole table from the web service on first use, so the first
            // tooltip built can trigger two service calls; an unknown ID yields an empty string,
            // which is left out below.
            string companyName = GetCompanyName(preBlock.BusinessID);
            string employeeName = GetEmployeeName(preBlock.RespEmployeeID);

            // Build tooltip string from preblock
            var tt = new StringBuilder();

            // A default DateTime is the no-expiry value: ConvertDataToPreblocks passes new
            // DateTime() when the ExpireDate column is DBNull, so only a real past date adds the
            // expired header.
            if (preBlock.ExpireDate != new DateTime() &&
                DateTime.Compare(preBlock.ExpireDate, DateTime.Now) < 0)
            {
                //Is prefix with (EXPIRED)
                tt.AppendLine(String.Format(Properties.Resources.frmPreblockUpdate_ExpiredFlagg_Text, preBlock.ExpireDate.ToShortDateString()));
                tt.AppendLine();
            }

            // The type line is always written; for ePreblockType.None the translation is empty, so
            // the line ends after the label.
            var preBlockTypeTranslation = GetPreBlockTypeTranslation(preBlock.PreBlockType);
            tt.AppendLine(String.Format("{0}: {1}", Properties.Resources.frmPreblock_grpType_Text, preBlockTypeTranslation));
            tt.AppendLine();

            //Only apply to internet preblock
            if (preBlock.PreBlockType == ePreblockType.Internet)
            {
                // preBlockTypeTranslation is reused here as a holder for the yes/no text of
                // AllowAllReschedule, which only internet preblocks show.
                if (preBlock.AllowAllReschedule)
                {
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Yes;
                }
                else
                {
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_No;
                }

                tt.AppendLine(String.Format("{0}: {1}", Properties.Resources.frmPreblock_chkAllowAllReschedule_Text, preBlockTypeTranslation));
                tt.AppendLine();
            }

            // Each allowed or denied booking category is resolved to its name through
            // dsBookingCategory; a category whose GUID has no row there is skipped without a line
            // in the tooltip.
            foreach (ItemBookingCategory ibc in preBlock.ItemBookingCategories)
            {
                var dataRow = dsBookingCategory.Tables["BookingCategory"].Select("BookingCategoryGUID = '" + ibc.BookingCategoryGUID + "'").FirstOrDefault();

                if (dataRow != null)
                {
                    if (ibc.AllowItem)
                    {
                        preBlockTypeTranslation = OPUS.UI.General.Properties.Resources.ResText_Allow;
                    }
                    else
                    {
                        preBlockTypeTranslation = OPUS.UI.General.Properties.Resources.ResText_DoNotAllow;
                    }

                    var bookingCategoryName = dataRow["BookingCategoryName"].ToString();
                    // Line breaks inside a category name are removed so each category takes
                    // exactly one tooltip line.
                    bookingCategoryName = bookingCategoryName.Replace(Environment.NewLine, "");
                    tt.AppendLine(String.Format("{0}: {1}", bookingCategoryName, preBlockTypeTranslation));
                }
            }

            // The answer is inverted from IsBlocking: a blocking preblock prints No after the
            // can-be-circumvented label, a non-blocking one prints Yes.
            if (preBlock.IsBlocking)
            {
                preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_No;
            }
            else
            {
                preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Yes;
            }

            tt.AppendLine();
            tt.AppendLine(String.Format("{0}: {1}", Properties.Resources.PreBlock_CanBeCircumvented, preBlockTypeTranslation));

            // The blank separator line is written only when at least one of the two names exists,
            // and each name gets its own line.
            if (!string.IsNullOrWhiteSpace(employeeName) || !string.IsNullOrWhiteSpace(companyName))
            {
                tt.AppendLine();

                if (!string.IsNullOrWhiteSpace(employeeName))
                {
                    tt.AppendLine(employeeName);
                }

                if (!string.IsNullOrWhiteSpace(companyName))
                {
                    tt.AppendLine(companyName);
                }
            }

            // The text is stored on the preblock itself and nothing is returned, so callers must
            // run this after every change that affects the tooltip.
            preBlock.ToolTipText = tt.ToString();
        }
        //-------------------------------------------------------------
        private string GetPreBlockTypeTranslation(ePreblockType preBlockType)
        {
            // None, and any value not listed in the switch, leaves the result as an empty string.
            var preblockTypeTranslation = string.Empty;

            switch (preBlockType)
            {
                case ePreblockType.None:
                    {
                        preblockTypeTranslation = string.Empty;
                        break;
                    }
                case ePreblockType.Standard:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Standard;
                        break;
                    }
                case ePreblockType.Administration:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Administration;
                        break;
                    }
                case ePreblockType.Price:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Price;
                        break;
                    }
                case ePreblockType.Treatment:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Treatment;
                        break;
                    }
                case ePreblockType.Patient:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Patient;
                        break;
                    }
                case ePreblockType.Recall:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Recall;
                        break;
                    }
                case ePreblockType.Internet:
                    {
                        preblockTypeTranslation = Properties.Resources.Preblock_ToolTip_Internet;
                        break;
                    }
            }

            return preblockTypeTranslation;
        }
        //-------------------------------------------------------------
        private string GetCompanyName(int businessID)
        {
            var companyName = string.Empty;

            // The business list is fetched once and kept in _businesses for all later calls, so
            // names changed on the server after that are not seen here.
            if (_businesses == null)
            {
                _businesses = OpusGlobal.Instance().MainWebService.GetBusinessList();
            }

            // A businessID with no matching ActorID row, such as 0 for a preblock without a
            // Business_ID, returns an empty string.
            var dataRow = _businesses.Tables["Business"].Select("ActorID = " + businessID).FirstOrDefault();

            if (dataRow != null)
            {
                // The name is trimmed so padding in the stored value does not show in the tooltip
                // or keep the blank check from treating it as empty.
                companyName = dataRow["CompanyName"].ToString().Trim();
            }

            return companyName;
        }
        //-------------------------------------------------------------
        private string GetEmployeeName(int employeeID)
        {
            var employeeName = string.Empty;

            if (_employess == null)
            {
                // Employees are loaded once with the LoginDoctors selection; an employee ID not
                // returned by that call resolves to an empty name.
                _employess = OpusGlobal.Instance().MainWebService.GetEmployeeDynamic(EmployeeDataSelection.LoginDoctors);
            }

            var dataRow = _employess.Tables["Employee"].Select("ActorID = " + employeeID).FirstOrDefault();

            if (dataRow != null)
            {
                // The result has the form "EmployeeNo - DisplayedName", so employee number 12
                // gives "12 - " followed by the displayed name.
                employeeName = String.Format("{0} - {1}", dataRow["EmployeeNo"], dataRow["DisplayedName"]);
            }

            return employeeName;
        }
        //-------------------------------------------------------------
        internal TimeSlots ConvertDataSearchEmptyToTimeSlots(DataSet ds)
        {
            // An empty TimeSlots is returned when ds is null or its EmptyBlocks table has no rows;
            // a non-null ds must contain an EmptyBlocks table.
            TimeSlots timeSlots = new TimeSlots();
            if (ds != null && ds.Tables["EmptyBlocks"].Rows.Count > 0)
            {
                // Slot IDs are numbered in row order starting at 1 rather than taken from the
                // data: the first row gets ID 1, the third gets ID 3.
                int id = 1;
                foreach (DataRow dataRow in ds.Tables["EmptyBlocks"].Rows)
                {
                    DateTime periodStart = (DateTime)dataRow["PeriodStart"];
                    DateTime periodEnd = (DateTime)dataRow["PeriodEnd"];
                    // new Color() is the empty colour, so free slots carry no colour of their own.
                    FreeSlot freeSlot = new FreeSlot(periodStart, periodEnd, new Color());
                    freeSlot.RespEmployeeID = (int)dataRow["Employee_ID"];
                    freeSlot.ID = id;
                    // A default Resource remains on the slot when Resource_ID has no row in
                    // dsResourceList.
                    Resource resource = new Resource();
                    DataRow[] _drResourceRow = dsResourceList.Tables["Resource"].Select("ResourceID = " + dataRow["Resource_ID"]);
                    if (_drResourceRow.Length > 0)
                    {
                        DataRow row = _drResourceRow[0];
                        // A Resource already in the resources collection is preferred, looked up
                        // by name; when that yields null, a standalone Resource is built from the
                        // row, using ResourceName for all three name arguments and an empty
                        // description when Description is DBNull.
                        resource = resources[row["ResourceName"].ToString()];
                        if (resource == null)
                        {
                            string description = "";
                            if (row["Description"] != DBNull.Value)
                            {
                                description = row["Description"].ToString();
                            }
                            resource = new Resource((int)row["ResourceID"], row["ResourceName"].ToString(), row["ResourceName"].ToString(), row["ResourceName"].ToString(), description);
                        }
                    }
                    freeSlot.Resource = resource;

                    timeSlots.Add(freeSlot);
                    id++;
                }
            }
            return timeSlots;
        }
        //-------------------------------------------------------------

        /// <summary>
        /// Converts working hours to timeslots
        /// </summary>
        /// <param name="status">Here you can specify that you only want working hours with a given status</param>
        internal TimeSlots ConvertDataToWorkingHours(DataSet dsTempWorkPeriod, Columns columns, bool renewData, bool repopulateWorkingHours, eWorkingHourStatus status, Form parentForm)
        {
            // The active employee's ID decides which rows also get a slot in the Personal column.
            int personalEmployeeID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            TimeSlots workingHours;
            // Without renewData the cached collection is reused, so rows read below replace slots
            // with the same ID while all other cached slots stay.
            if (renewData || _fetchedWorkingHours == null)
            {
                workingHours = new TimeSlots();
            }
            else
            {
                workingHours = _fetchedWorkingHours;
            }
            // When repopulateWorkingHours is false or there are no rows, the new or cached
            // collection is returned without changes, though it can still be cached below.
            if (repopulateWorkingHours && dsTempWorkPeriod != null && dsTempWorkPeriod.Tables["WorkPeriod"].Rows.Count > 0)
            {
                foreach (DataRow _drWorkPeriod in dsTempWorkPeriod.Tables["WorkPeriod"].Rows)
                {
                    // Only rows whose Status equals the requested status are converted;
                    // Convert.ToInt32 accepts whatever numeric type the Status column holds.
                    if (((int)status == System.Convert.ToInt32(_drWorkPeriod["Status"])))
                    {
                        Resource resource = null;
                        int employee_ID = (int)_drWorkPeriod["Employee_ID"];
                        string employeeNo = "";
						string displayedName = "";
                        System.Drawing.Color employeeColor = System.Drawing.Color.Black;
                        // colorToRemember starts at defaultColour and is passed by ref, so
                        // SetColorOnEmployee can replace it with the employee's own colour, which
                        // becomes the slot colour below.
                        System.Drawing.Color colorToRemember = this.defaultColour;
                        OpusGlobal.Instance().SetColorOnEmployee(employee_ID, ref employeeColor, ref colorToRemember);
                        // Number and displayed name come from the DSControlFiller cache and stay
                        // empty strings when the employee is not there.
                        DSControlFiller.EmployeeRow _drResourceEmployee = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employee_ID);
                        if ((_drResourceEmployee != null))
                        {
                            employeeNo = _drResourceEmployee.EmployeeNo;
							displayedName = _drResourceEmployee.DisplayedName;
                        }
                        // The resource is resolved in order: the first child row of the Resource
                        // relation, matched by name in resources; otherwise the Resource_ID looked
                        // up in dsResourceList; if neither works, resource stays null.
                        DataRow[] _resourceRows = _drWorkPeriod.GetChildRows("Resource");
                        if (_resourceRows.Length > 0 && resources != null)
                        {
                        DataRow _resourceRow = _resourceRows[0];
                        resource = resources[_resourceRow["ResourceName"].ToString()];
                        }
                        else if (_drWorkPeriod["Resource_ID"] != System.DBNull.Value)
                        {
                            DataRow[] _drResourceRow = dsResourceList.Tables["Resource"].Select("ResourceID = " + _drWorkPeriod["Resource_ID"]);
                            if (_drResourceRow.Length > 0)
                            {
                                DataRow row = _drResourceRow[0];
                                resource = resources[row["ResourceName"].ToString()]; 
                                if (resource == null)
                                {
                                    string description = "";
                                    if (row["Description"] != DBNull.Value)
                                    {
                                        description = row["Description"].ToString();
                                    }
                                    resource = new Resource((int)row["ResourceID"], row["ResourceName"].ToString(), row["ResourceName"].ToString(), row["ResourceName"].ToString(), description);
                                }

                            }
                        }
                        // Generated_ID, Deleted_ID and Day default to 0 when their columns are
                        // DBNull.
                        int int_generated_ID = 0;
                        if (_drWorkPeriod["Generated_ID"] != System.DBNull.Value)
                            int_generated_ID = (int)_drWorkPeriod["Generated_ID"];
                        int int_deleted_ID = 0;
                        if (_drWorkPeriod["Deleted_ID"] != System.DBNull.Value)
                            int_deleted_ID = (int)_drWorkPeriod["Deleted_ID"];
                        int Day = 0;
                        if (_drWorkPeriod["Day"] != System.DBNull.Value)
                            Day = (int)_drWorkPeriod["Day"];
                        // A row without a resolved resource is kept only when it belongs to the
                        // active employee, and then goes to the Personal column; other such rows
                        // are dropped.
                        if (resource == null)
                        {
                            //If the resource was not found, add it on them personal column
                            if (employee_ID == personalEmployeeID)
                            {
                                // Any slot already holding this WorkPeriodID is removed first, so
                                // reloading into a cached collection replaces it instead of adding
                                // a duplicate.
                                if ((workingHours.GetByID((int)_drWorkPeriod["WorkPeriodID"]) != null))
                                    workingHours.Remove((int)_drWorkPeriod["WorkPeriodID"]);
                                resource = resources["Personal"];
                                DateTime start = (DateTime)_drWorkPeriod["PeriodStart"];
                                WorkingHour newWorkingHour = new WorkingHour(resource, (int)_drWorkPeriod["WorkPeriodID"], (int)_drWorkPeriod["Employee_ID"], (System.DateTime)_drWorkPeriod["Created"],
                                    (bool)_drWorkPeriod["AcceptRecall"], (bool)_drWorkPeriod["Locked"],
                                    int_generated_ID, int_deleted_ID,
                                    (OPUS.Main.eWorkingHourStatus)(System.Convert.ToInt32(_drWorkPeriod["Status"])), Day,
                                    (DateTime)_drWorkPeriod["PeriodStart"], (int)_drWorkPeriod["Duration"],
                                    System.Drawing.Color.Aquamarine, colorToRemember, employeeNo, displayedName);
                                // BusinessID is set only when the row has one.
                                if (_drWorkPeriod["Business_ID"] != System.DBNull.Value)
                                    newWorkingHour.BusinessID = (int)_drWorkPeriod["Business_ID"];
                                DataRow[] _resourceEmployeeRows = _drWorkPeriod.GetChildRows("Employee");
                                if (_resourceEmployeeRows.Length > 0)
                                {
                                    DataRow _resourceemployeeRow = _resourceEmployeeRows[0];
                                    // The slot text is the employee number in brackets, so
                                    // employee number 12 shows as "[12]".
                                    if (_resourceemployeeRow["EmployeeNo"] != System.DBNull.Value)
                                        newWorkingHour.Text = "[" + _resourceemployeeRow["EmployeeNo"].ToString() + "]";
                                }
                                // Colour is set to colorToRemember after construction, whatever
                                // the constructor made of its colour arguments.
                                newWorkingHour.Colour = colorToRemember;
                                workingHours.Add(newWorkingHour);
                            }
                        }
                        else
                        {
                            //WORKING HOURS
                            if ((workingHours.GetByID((int)_drWorkPeriod["WorkPeriodID"]) != null))
                                workingHours.Remove((int)_drWorkPeriod["WorkPeriodID"]);
                            // Rows with a resolved resource get a slot in that resource's column
                            // with the row's own WorkPeriodID.
                            DateTime start = (DateTime)_drWorkPeriod["PeriodStart"];

                            WorkingHour newWorkingHour = new WorkingHour(resource, (int)_drWorkPeriod["WorkPeriodID"], (int)_drWorkPeriod["Employee_ID"], (System.DateTime)_drWorkPeriod["Created"],
                                (bool)_drWorkPeriod["AcceptRecall"], (bool)_drWorkPeriod["Locked"],
                                int_generated_ID, int_deleted_ID,
                                (OPUS.Main.eWorkingHourStatus)(System.Convert.ToInt32(_drWorkPeriod["Status"])), Day,
                                (DateTime)_drWorkPeriod["PeriodStart"], (int)_drWorkPeriod["Duration"],
                                System.Drawing.Color.Aquamarine, colorToRemember, employeeNo, displayedName);
                            if (_drWorkPeriod["Business_ID"] != System.DBNull.Value)
                                newWorkingHour.BusinessID = (int)_drWorkPeriod["Business_ID"];
                            DataRow[] _resourceEmployeeRows = _drWorkPeriod.GetChildRows("Employee");
                            if (_resourceEmployeeRows.Length > 0)
                            {
                                DataRow _resourceemployeeRow = _resourceEmployeeRows[0];
                                if (_resourceemployeeRow["EmployeeNo"] != System.DBNull.Value)
                                    newWorkingHour.Text = "[" + _resourceemployeeRow["EmployeeNo"].ToString() + "]";
                            }
                            newWorkingHour.Colour = colorToRemember;
                            workingHours.Add(newWorkingHour);
                            //PERSONAL WORKING HOURS
                            if ((int)_drWorkPeriod["Employee_ID"] == personalEmployeeID)
                            {
                                //We want this to still be showed in the Personal column
                                resource = resources["Personal"];
                                if (resource != null)
                                {
                                    // The Personal copy uses the negated WorkPeriodID, so
                                    // WorkPeriodID 57 gives -57 and both slots can sit in one
                                    // TimeSlots without an ID clash; the stale copy is removed
                                    // first for the same reason as above.
                                    if ((workingHours.GetByID((int)_drWorkPeriod["WorkPeriodID"] * -1) != null))
                                        workingHours.Remove((int)_drWorkPeriod["WorkPeriodID"] * -1);
                                    start = (DateTime)_drWorkPeriod["PeriodStart"];
                                    newWorkingHour = new WorkingHour(resource, (int)_drWorkPeriod["WorkPeriodID"] * -1, (int)_drWorkPeriod["Employee_ID"],
                                        (DateTime)_drWorkPeriod["Created"],
                                        (bool)_drWorkPeriod["AcceptRecall"], (bool)_drWorkPeriod["Locked"],
                                        int_generated_ID, int_deleted_ID,
                                        (OPUS.Main.eWorkingHourStatus)(System.Convert.ToInt32(_drWorkPeriod["Status"])), Day,
                                        (DateTime)_drWorkPeriod["PeriodStart"], (int)_drWorkPeriod["Duration"],
                                        System.Drawing.Color.Aquamarine, colorToRemember, employeeNo, displayedName);
                                    DataRow[] _resourceEmployeeRows2 = _drWorkPeriod.GetChildRows("Employee");
                                    if (_resourceEmployeeRows2.Length > 0)
                                    {
                                        DataRow _resourceemployeeRow = _resourceEmployeeRows2[0];
                                        if (_resourceemployeeRow["EmployeeNo"] != System.DBNull.Value)
                                            newWorkingHour.Text = "[" + _resourceemployeeRow["EmployeeNo"].ToString() + "]";
                                    }
                                    // The copy's colour is worked out again from defaultColour
                                    // through SetColorOnEmployee. Unlike the main slot, this copy
                                    // gets no BusinessID.
                                    Color color = this.defaultColour;//Start-Color
                                    if (_drWorkPeriod["Employee_ID"] != System.DBNull.Value)
                                        OpusGlobal.Instance().SetColorOnEmployee((int)_drWorkPeriod["Employee_ID"], ref employeeColor, ref color);
                                    newWorkingHour.Colour = color;
                                    workingHours.Add(newWorkingHour);
                                }
                            }
                        }
                    }
                }
            }
            //Only remember on bookingPlan
            if((parentForm != null) && (parentForm.GetType() == typeof(frmScheduler)))
            { 
                // Results are cached only when the caller's exact type is frmScheduler, not a
                // subclass; other forms get the collection returned without replacing the cache.
                _fetchedWorkingHours = workingHours; 
            }
            return workingHours;
        }

        internal TimeSlots ConvertDataToPreblocks(DataSet dsPreblock, bool renewData, bool repopulatePreblocks, Form parentForm)
		{
            // The active employee's ID decides which personal-scope preblocks are copied onto that
            // employee's resources below.
            int personalEmployeeID = OpusGlobal.Instance().ActiveEmployee.ActorID;
			TimeSlots preblocks;
			// As with working hours, the cached collection is reused unless renewData is set, and
			// rows below replace entries with matching IDs.
			if(renewData || _fetchedPreblocks == null)
			{
				preblocks = new TimeSlots();
			}
			else
			{
				preblocks = _fetchedPreblocks;
			}
			
			// With repopulatePreblocks false or no rows, the existing entries only get their
			// tooltips rebuilt below.
			if(repopulatePreblocks && dsPreblock != null && dsPreblock.Tables["Preblock"].Rows.Count > 0)
			{
				foreach(DataRow drPreblock in dsPreblock.Tables["Preblock"].Rows)
				{
					//Remove if already there
					if((preblocks.GetByID((int)drPreblock["PreblockID"]) != null))
						preblocks.Remove((int)drPreblock["PreblockID"]);
					// A default DateTime means no expiry and is what the tooltip code checks for;
					// validFor defaults to 1, which takes the resource path below.
					DateTime expireDate = new DateTime();
					string name = this.GetPreblockName(drPreblock);
					decimal amountEachHour = 0;
					short validFor = 1;
					bool useAccumulatedAmount = false; ;
					bool allowAllReschedule = false;
					if (drPreblock["UseAccumulatedAmount"] != System.DBNull.Value)
						useAccumulatedAmount = (bool)drPreblock["UseAccumulatedAmount"];
					if (drPreblock["ValidFor"] != System.DBNull.Value)
						validFor = short.Parse(drPreblock["ValidFor"].ToString());
					if (drPreblock["AmountEachHour"] != System.DBNull.Value)
						amountEachHour = (decimal)drPreblock["AmountEachHour"];
					if (drPreblock["Description"] != System.DBNull.Value)
						drPreblock["Description"].ToString();
					if (drPreblock["ExpireDate"] != System.DBNull.Value)
						expireDate = (DateTime)drPreblock["ExpireDate"];
					if (drPreblock["AllowAllReschedule"] != System.DBNull.Value)
						allowAllReschedule = (bool)drPreblock["AllowAllReschedule"];
					// The direct casts unbox IsBlocking, Expires, Start and Duration, so those
					// columns must be non-null and hold exactly bool, Int16, DateTime and int, or
					// an InvalidCastException is thrown.
					PreBlock newPreblock = new PreBlock((ePreblockType)System.Convert.ToInt32(drPreblock["PreBlockType"]), (bool)drPreblock["IsBlocking"], 
						(Int16)drPreblock["Expires"], expireDate, (DateTime)drPreblock["Start"], 
						(int)drPreblock["Duration"], this.defaultColour, name, string.Empty, amountEachHour, validFor, useAccumulatedAmount, allowAllReschedule);
					newPreblock.Date = (DateTime)drPreblock["Start"];
					newPreblock.ID = (int)drPreblock["PreblockID"];
                    // DBNull.ToString returns an empty string, so a null CreatedInWorkScheduleMode
                    // is read as false.
                    if(drPreblock["CreatedInWorkScheduleMode"].ToString() == "")
                        newPreblock.CreatedInWorkScheduleMode = false;
                    else
                        newPreblock.CreatedInWorkScheduleMode = (bool)drPreblock["CreatedInWorkScheduleMode"];
					newPreblock.Exported = (bool)drPreblock["Exported"];
					if (drPreblock["Employee_ID"] != System.DBNull.Value)
						newPreblock.RespEmployeeID = (int)drPreblock["Employee_ID"];
					if (drPreblock["Business_ID"] != System.DBNull.Value)
						newPreblock.BusinessID = (int)drPreblock["Business_ID"];
					if (drPreblock["Deleted_ID"] != System.DBNull.Value)
						newPreblock.Deleted_ID = (int)drPreblock["Deleted_ID"];
					if (drPreblock["Parent_PreblockID"] != System.DBNull.Value)
						newPreblock.Parent_PreblockID = (int)drPreblock["Parent_PreblockID"];
					if (drPreblock["PatientHealthGroup"] != System.DBNull.Value)
						newPreblock.PatientHealthGroup = (OPUS.Data.Scheduler.ePatientHealthGroup)System.Convert.ToInt32(drPreblock["PatientHealthGroup"]);
					if (drPreblock["PatientHealthGroupNone"] != System.DBNull.Value)
						newPreblock.PatientHealthGroupNone = (OPUS.Data.Scheduler.ePatientHealthGroup)System.Convert.ToInt32(drPreblock["PatientHealthGroupNone"]);
					if (drPreblock["Colour"] != System.DBNull.Value)
						newPreblock.Colour = Color.FromArgb((int)drPreblock["Colour"]);
					// ValidFor 2 puts the preblock in the Personal column without any resource
					// lookup.
					if (validFor == 2)
					{
						newPreblock.Resource = resources["Personal"];
					}
					else
					{
						Resource resource = null;
						DataRow[] _resourcePreblockRows = drPreblock.GetChildRows("Resource");
						// When child Resource rows exist but resources is null, neither branch
						// runs and the preblock gets a null Resource.
						if (_resourcePreblockRows.Length > 0 && resources != null)
						{
							DataRow _resourceRow = _resourcePreblockRows[0];
							resource = resources[_resourceRow["ResourceName"].ToString()];
						}
						else if (_resourcePreblockRows.Length == 0)
						{
							// NotDBNullInt supplies the Resource_ID for the lookup when the
							// preblock has no child Resource row; a standalone Resource is built
							// from that row when the resources collection has none with that name.
							DataRow[] _drResourceRow = dsResourceList.Tables["Resource"].Select("ResourceID = " + OPUS.General.Functions.NotDBNullInt(drPreblock["Resource_ID"]));
							if (_drResourceRow.Length > 0)
							{
								DataRow row = _drResourceRow[0];
								resource = resources[row["ResourceName"].ToString()];
								if (resource == null)
								{
									string description = "";
									if (row["Description"] != DBNull.Value)
									{
										description = row["Description"].ToString();
									}
									resource = new Resource((int)row["ResourceID"], row["ResourceName"].ToString(), row["ResourceName"].ToString(), row["ResourceName"].ToString(), description);
								}
							}
						}
						newPreblock.Resource = resource;
					}
					//GROUPS
					DataRow[] _drItemCodeGroup = drPreblock.GetChildRows("lnkPreblockItemCodeGroup");
					ItemCodeGroups itemCodeGroups = new ItemCodeGroups();
					for (int i = 0; i < _drItemCodeGroup.Length; i++)
					{
						ItemCodeGroup itemCodeGroup = new ItemCodeGroup();
						itemCodeGroup.AllowItem = (bool)_drItemCodeGroup[i]["AllowItem"];
						if (_drItemCodeGroup[i]["ColourInScheduler"] != System.DBNull.Value)
							itemCodeGroup.ColourInScheduler = Color.FromArgb((int)_drItemCodeGroup[i]["ColourInScheduler"]);
						itemCodeGroup.FullName = _drItemCodeGroup[i]["FullName"].ToString();
						itemCodeGroup.ItemCodeGroup_ID = (int)_drItemCodeGroup[i]["ItemCodeGroup_ID"];
						itemCodeGroup.ShortName = _drItemCodeGroup[i]["ShortName"].ToString();
						itemCodeGroups.Add(itemCodeGroup);
					}
					newPreblock.ItemCodeGroups = itemCodeGroups;
					//BOOKING CATEGORIES
					DataRow[] _drBookingCategory = drPreblock.GetChildRows("lnkPreblockBookingCategory");
					ItemBookingCategories itemBookingCategories = new ItemBookingCategories();
					for (int i = 0; i < _drBookingCategory.Length; i++)
					{
						ItemBookingCategory itemBookingCategory = new ItemBookingCategory();
						itemBookingCategory.AllowItem = (bool)_drBookingCategory[i]["AllowItem"];
						itemBookingCategory.BookingCategoryGUID = _drBookingCategory[i]["BookingCategory_GUID"].ToString();
						itemBookingCategories.Add(itemBookingCategory);
					}
					newPreblock.ItemBookingCategories = itemBookingCategories;
                    //Add the preblock
                    preblocks.Add(newPreblock);

                    //If it is web prebloc we need to add an extra preblock for each of the other resources. 
                    if (newPreblock.ValidFor == 2 && newPreblock.RespEmployeeID == personalEmployeeID && newPreblock.Deleted_ID == 0)
                    {
                        DataSet dsEmployeeResource = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);
                        if (dsEmployeeResource != null)
                        {
                            // i counts the copies made for this preblock across all linked
                            // resources, starting at 1, and feeds the copy IDs.
                            int i = 1;
                            foreach (DataRow drLnkEmployeeResource2 in dsEmployeeResource.Tables["lnkEmployeeResource"].Rows)
                            {
                                if (resources != null)
                                {
                                    foreach (Resource rec in resources.AllValues)
                                    {
                                        // Only non-virtual resources whose ID matches a resource
                                        // linked to the active employee receive a copy.
                                        if (!rec.Virtual && rec.ID == (int)drLnkEmployeeResource2["Resource_ID"])
                                        {
                                            //We found the resource
                                            Resource resource = rec;
                                            //Create copy
                                            PreBlock copy = new PreBlock(newPreblock.PreBlockType, newPreblock.IsBlocking,
                                                        newPreblock.Expires, newPreblock.ExpireDate,
                                                        newPreblock.Date, newPreblock.Duration, newPreblock.Colour, newPreblock.Caption,
                                                        newPreblock.Description, newPreblock.AmountEachHour, newPreblock.ValidFor, newPreblock.UseAccumulatedAmount, newPreblock.AllowAllReschedule);
                                            copy.Resource = resource;
                                            copy.RespEmployeeID = personalEmployeeID;
                                            // Copy IDs are negative and derived in long
                                            // arithmetic: PreblockID 42 gives -42001 for the first
                                            // copy and -42002 for the second, so they do not
                                            // collide with real positive IDs or with other
                                            // preblocks' copies while each has fewer than 1000.
                                            copy.ID = (newPreblock.ID * 1000L + i) * -1L;
                                            // A copy left from an earlier load of the cached
                                            // collection is removed first so reloading does not
                                            // duplicate it.
                                            if ((preblocks.GetByID(copy.ID) != null))
                                                preblocks.Remove(copy.ID);
                                            // New group and category objects are built for each
                                            // copy, so the copies hold their own lists;
                                            // BusinessID, Deleted_ID, Parent_PreblockID, health
                                            // groups, Exported and CreatedInWorkScheduleMode are
                                            // not copied.
                                            ItemCodeGroups itemCodeGroups2 = new ItemCodeGroups();
                                            foreach (ItemCodeGroup obj in newPreblock.ItemCodeGroups)
                                            {
                                                ItemCodeGroup itemCodeGroup = new ItemCodeGroup(obj.ItemCodeGroup_ID, obj.FullName, obj.ShortName, obj.AllowItem, obj.ColourInScheduler);
                                                itemCodeGroups2.Add(itemCodeGroup);
                                            }
                                            copy.ItemCodeGroups = itemCodeGroups2;
                                            //BOOKING CATEGORIES
                                            ItemBookingCategories itemBookingCategories2 = new ItemBookingCategories();
                                            foreach (ItemBookingCategory obj in newPreblock.ItemBookingCategories)
                                            {
                                                ItemBookingCategory itemBookingCategory = new ItemBookingCategory(obj.BookingCategoryGUID, obj.AllowItem);
                                                itemBookingCategories2.Add(itemBookingCategory);
                                            }
                                            copy.ItemBookingCategories = itemBookingCategories2;
                                            //Add the preblock
                                            preblocks.Add(copy);
                                            i++;
                                        }
                                    }
                                }
                            }
                        }
                    }
				}
			}
            // Tooltips are rebuilt for every entry in the collection, including cached entries not
            // reloaded here and the resource copies, because each depends on the entry's current
            // state.
            foreach(var preblock in preblocks)
            {
                this.CreatePreBlockToolTipText(preblock as PreBlock);
            }
			//Only remember on bookingPlan
			if((parentForm != null)&& (parentForm.GetType() == typeof(frmScheduler)))
			{
				_fetchedPreblocks = preblocks;
			}
			return preblocks;
		}

        //-------------------------------------------------------------

        //-------------------------------------------------------------
    }
    //-------------------------------------------------------------
    //-------------------------------------------------------------
}
