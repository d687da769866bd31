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
// stands nowhere: using OPUS.Lists;
// stands nowhere: using OPUS.Language;
// stands nowhere: using OPUS.Logger;
// stands nowhere: using OPUS.Security;
using OPUS.Main;
using OPUS.UI.General;
// stands nowhere: using OPUS.Security.AuthorizationLogic;

namespace OPUS.UI.Scheduler
{
	//-------------------------------------------------------------
	//-------------------------------------------------------------
	public partial class UIScheduler : BaseUI
	{  
        //-------------------------------------------------------------
        internal Booking CloneBooking(Booking _booking)
        {
            // The clone gets its own Period and Treatment objects, so changing their lists does
            // not touch the source booking. Patient and DataBookingTreatmentItem are assigned as
            // references.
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
			// A clone is always marked as not virtual, whatever the source booking was.
			newClone.Virtual = false;
            newClone.CreatedInWorkScheduleMode = _booking.CreatedInWorkScheduleMode;
            newClone.Description = _booking.Description;

            foreach (Period _period in _booking.Periods)
            {
                // Each new period is created with the clone as its owner and keeps the source
                // PeriodID.
                Period newPeriod = new Period(_period.PeriodID, newClone, _period.StartHour, _period.StartMinute, _period.Duration, _period.Position, _period.Description, _period.Colour, _period.Pride);
                newPeriod.EmployeeID = _period.EmployeeID;
                newClone.Periods.Add(newPeriod);
            }
            foreach (Treatment _treatment in _booking.Treatments)
            {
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
            // The new booking takes the original's start and duration before its periods and
            // treatments are rebuilt.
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
			_newBooking.Virtual = false;

            // The target booking's own periods are cleared first, so that afterwards it holds only
            // copies of the original's periods.
            _newBooking.Periods.Clear();
            foreach (Period _period in _originalBooking.Periods)
            {
                // Unlike CloneBooking, which keeps the existing IDs, the copies here get period ID
                // 0 and treatment ID -1 and point to the target booking.
                Period newPeriod = new Period(0, _newBooking, _period.StartHour, _period.StartMinute, _period.Duration, _period.Position, _period.Description, _period.Colour, _period.Pride);
                newPeriod.EmployeeID = _period.EmployeeID;
                _newBooking.Periods.Add(newPeriod);
            }

            // The treatments are cleared first for the same reason as the periods.
            _newBooking.Treatments.Clear();
            foreach (Treatment _treatment in _originalBooking.Treatments)
            {
                Treatment newTreatment = new Treatment(-1, _treatment.TreatmentGUID, _treatment.Text, _treatment.PrintoutText, _treatment.Price, _treatment.IsMain, _treatment.ItemCodeGroup_ID);
                newTreatment.PriceRateType = _treatment.PriceRateType;
                newTreatment.PriceList_GUID = _treatment.PriceList_GUID;
				newTreatment.InsurancePriceList_GUID = _treatment.InsurancePriceList_GUID;
				newTreatment.DataBookingTreatmentItem = _treatment.DataBookingTreatmentItem;
                newTreatment.DentalRecord_ID = _treatment.DentalRecord_ID;
                _newBooking.Treatments.Add(newTreatment);
            }

            return _newBooking;
        }
        //-------------------------------------------------------------
		/// <summary>
		/// Return PreblockName with (Expire marking)
		/// </summary>
		private string GetPreblockName(DataRow drPreblock)
		{
            // Only a past ExpireDate adds the expired prefix. A null or future date leaves the
            // name unchanged.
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
            string companyName = GetCompanyName(preBlock.BusinessID);
            string employeeName = GetEmployeeName(preBlock.RespEmployeeID);

            // Build tooltip string from preblock
            var tt = new StringBuilder();

            // Preblocks without an expire date keep default(DateTime), so this check skips the
            // expired line for them.
            if (preBlock.ExpireDate != new DateTime() &&
                DateTime.Compare(preBlock.ExpireDate, DateTime.Now) < 0)
            {
                //Is prefix with (EXPIRED)
                tt.AppendLine(String.Format(Properties.Resources.frmPreblockUpdate_ExpiredFlagg_Text, preBlock.ExpireDate.ToShortDateString()));
                tt.AppendLine();
            }

            var preBlockTypeTranslation = GetPreBlockTypeTranslation(preBlock.PreBlockType);
            tt.AppendLine(String.Format("{0}: {1}", Properties.Resources.frmPreblock_grpType_Text, preBlockTypeTranslation));
            tt.AppendLine();

            //Only apply to internet preblock
            if (preBlock.PreBlockType == ePreblockType.Internet)
            {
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

            foreach (ItemBookingCategory ibc in preBlock.ItemBookingCategories)
            {
                // The GUID is quoted inside the Select filter. Categories with no matching row add
                // no line to the tooltip.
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
                    // Line breaks are removed so that each category takes exactly one tooltip
                    // line.
                    bookingCategoryName = bookingCategoryName.Replace(Environment.NewLine, "");
                    tt.AppendLine(String.Format("{0}: {1}", bookingCategoryName, preBlockTypeTranslation));
                }
            }

            // The meaning is inverted: a blocking preblock cannot be circumvented, so it shows No,
            // and a non-blocking one shows Yes.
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

            // The blank separator line is added only when an employee name or a company name
            // follows it.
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

            preBlock.ToolTipText = tt.ToString();
        }
        //-------------------------------------------------------------
        private string GetPreBlockTypeTranslation(ePreblockType preBlockType)
        {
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

            // The business list is fetched once and then reused by later tooltip calls.
            if (_businesses == null)
            {
                _businesses = OpusGlobal.Instance().MainWebService.GetBusinessList();
            }

            var dataRow = _businesses.Tables["Business"].Select("ActorID = " + businessID).FirstOrDefault();

            if (dataRow != null)
            {
                companyName = dataRow["CompanyName"].ToString().Trim();
            }

            return companyName;
        }
        //-------------------------------------------------------------
        private string GetEmployeeName(int employeeID)
        {
            var employeeName = string.Empty;

            // The employee list is fetched once and reused. Employees outside the fetched
            // selection get an empty name, and the tooltip then leaves that line out.
            if (_employess == null)
            {
                _employess = OpusGlobal.Instance().MainWebService.GetEmployeeDynamic(EmployeeDataSelection.LoginDoctors);
            }

            var dataRow = _employess.Tables["Employee"].Select("ActorID = " + employeeID).FirstOrDefault();

            if (dataRow != null)
            {
                // The name is shown as employee number and displayed name, for example "12 -
                // Name".
                employeeName = String.Format("{0} - {1}", dataRow["EmployeeNo"], dataRow["DisplayedName"]);
            }

            return employeeName;
        }
        //-------------------------------------------------------------
        internal TimeSlots ConvertDataSearchEmptyToTimeSlots(DataSet ds)
        {
            TimeSlots timeSlots = new TimeSlots();
            if (ds != null && ds.Tables["EmptyBlocks"].Rows.Count > 0)
            {
                // The IDs restart at 1 on every call and are unique only within the returned
                // collection.
                int id = 1;
                foreach (DataRow dataRow in ds.Tables["EmptyBlocks"].Rows)
                {
                    DateTime periodStart = (DateTime)dataRow["PeriodStart"];
                    DateTime periodEnd = (DateTime)dataRow["PeriodEnd"];
                    FreeSlot freeSlot = new FreeSlot(periodStart, periodEnd, new Color());
                    freeSlot.RespEmployeeID = (int)dataRow["Employee_ID"];
                    freeSlot.ID = id;
                    // When the resource row is not found, the slot keeps a default Resource
                    // instead of null.
                    Resource resource = new Resource();
                    DataRow[] _drResourceRow = dsResourceList.Tables["Resource"].Select("ResourceID = " + dataRow["Resource_ID"]);
                    if (_drResourceRow.Length > 0)
                    {
                        DataRow row = _drResourceRow[0];
                        resource = resources[row["ResourceName"].ToString()];
                        // When a resource has no column, a standalone Resource is built from its
                        // row.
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
    }
    //-------------------------------------------------------------
    //-------------------------------------------------------------
}
