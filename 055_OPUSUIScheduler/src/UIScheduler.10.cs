using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;


using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;

using OPUS.Data.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.BusinessLogic.Migrated.OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
// stands nowhere: using OPUS.Main.Reports;
using OPUS.UI.General;
using BookingHistoryType = OPUS.UI.Scheduler.eBookingHistoryType; // SetToWaitingList's name of the history type
// stands nowhere: using OPUS.Data.Mail;
using System.Threading.Tasks;
using System.Threading;
using System.IO.Compression;
// stands nowhere: using OPUS.Data.MasterFile;
// stands nowhere: using OPUS.Processing;
// stands nowhere: using OPUS.Processing.DynamicSchedulerOverview.Excel;
// stands nowhere: using OPUS.WebService.Scheduler;
// stands nowhere: using OPUS.WebService.Reception;
// stands nowhere: using OPUS.WebService.Patient;
// stands nowhere: using OPUS.Other.SendWealVouchers;
// stands nowhere: using OPUS.Other;
// stands nowhere: using OPUS.Data.MasterFile.Wrappers;
// stands nowhere: using OPUS.Processing.Strategies;
// stands nowhere: using OPUS.Data.MasterFile.Interfaces;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Internal Methods

        /// <summary>
        /// Returns true when any resource row linked to the active employee has this resource ID; a
        /// null data set gives false.
        /// </summary>
        internal bool IsActiveEmployeeConnectedToResource(Int32 resourceID)
        {
            bool isConnected = false;

            // The links come from the service on every call and are not cached here.
            DataSet dsEmployeeResource = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);
            if (dsEmployeeResource != null)
                foreach (DataRow drEmployeeResource in dsEmployeeResource.Tables["lnkEmployeeResource"].Rows)
                    if (resourceID == (Int32)drEmployeeResource["Resource_ID"])
                        isConnected = true;

            return isConnected;
        }




        #endregion

        #region Events

        /// <summary>
        /// Forwards the event to the FreeAppmtBlockSearched subscribers; nothing happens without
        /// subscribers.
        /// </summary>
        public void FreeAppmtBlockIsSearched(object sender, OpusSearchBookingEventArgs e)
        {
            if (FreeAppmtBlockSearched != null)
            {
                FreeAppmtBlockSearched(sender, e);
            }
        }

        public void DoFindBooking(object sender, OpusFindBookingEventArgs e)
        {
            // The scheduler is opened before FindBooking is raised, so handlers can rely on it
            // being open.
            OPUS.Global.OpusGlobal.Instance().OpenScheduler(sender, new EventArgs());
            if (FindBooking != null)
            {
                FindBooking(sender, e);
            }
        }

        public void TreatmentPriceIsSelected(object sender, OpusTreatmentPriceEventArgs e)
        {
            if (TreatmentPriceSelected != null)
            {
                TreatmentPriceSelected(sender, e);
            }
        }

        /// <summary>
        /// Returns the responsible employee of the first working hour of this resource on the same
        /// day that covers the whole span from start to end; otherwise the active employee.
        /// </summary>
        private int GetEmployeeIDForPreblock(Resource resource, DateTime bookingStart, DateTime bookingEnd, TimeSlots workingHours = null)
        {
            if (workingHours != null)
            {
                Time bookingStartAsTime = new Time(bookingStart.Hour, bookingStart.Minute);
                Time bookingEndAsTime = new Time(bookingEnd.Hour, bookingEnd.Minute);
                foreach (WorkingHour wh in workingHours)
                {
                    if (wh.Resource == resource)
                    {
                        // Only the times of day are compared, so a span passing midnight does not
                        // match a working hour.
                        if ((wh.Date.Date == bookingStart.Date) &&
                             wh.StartTime <= bookingStartAsTime &&
                             wh.EndTime >= bookingEndAsTime)
                        {
                            return wh.RespEmployeeID;
                        }
                    }
                }
            }
            return OpusGlobal.Instance().ActiveEmployee.ActorID;
        }


        /// <summary>
        /// Copies one booking, with its periods and treatment links, into a ghost booking on the
        /// waiting list given by ghostType, then saves it. If no row in dsBooking has this
        /// bookingID, nothing is created or saved.
        /// </summary>
        internal void SetToWaitingList(long bookingID, eWatchList ghostType, bool onPatientsDemand, string reason, DataSet dsBooking)
        {
            // The filter is built by concatenation, so bookingID must be the numeric key of the
            // Booking table.
            DataRow[] drArray = dsBooking.Tables["Booking"].Select("BookingID = " + bookingID);

            if (drArray.Length > 0)
            {
                DataRow drBooking = drArray[0];
                DSGhostBooking dsGhostBooking = new DSGhostBooking();

                DataColumn primaryKey;
                ForeignKeyConstraint fkc;

                // Negative keys (-1, -2, ...) keep new ghost rows apart from any positive key that
                // may already exist for rows of the same tables.
                primaryKey = dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"];
                dsGhostBooking.Tables["GhostBooking"].Constraints.Add("PK_GhostBooking", primaryKey, true);
                dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"].AutoIncrement = true;
                dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"].AutoIncrementSeed = -1;
                dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"].AutoIncrementStep = -1;

                primaryKey = dsGhostBooking.Tables["Period"].Columns["PeriodID"];
                dsGhostBooking.Tables["Period"].Constraints.Add("PK_Period", primaryKey, true);
                dsGhostBooking.Tables["Period"].Columns["PeriodID"].AutoIncrement = true;
                dsGhostBooking.Tables["Period"].Columns["PeriodID"].AutoIncrementSeed = -1;
                dsGhostBooking.Tables["Period"].Columns["PeriodID"].AutoIncrementStep = -1;

                // Cascading updates let the period rows follow if the ghost booking key is later
                // replaced, so the children must stay linked through this constraint.
                fkc = new ForeignKeyConstraint("FK_Period", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                               dsGhostBooking.Tables["Period"].Columns["Booking_ID"]);
                fkc.DeleteRule = Rule.Cascade;
                fkc.UpdateRule = Rule.Cascade;
                // AcceptRejectRule.None keeps AcceptChanges and RejectChanges on the ghost row
                // from reaching the child rows.
                fkc.AcceptRejectRule = AcceptRejectRule.None;
                dsGhostBooking.Tables["Period"].Constraints.Add(fkc);

                fkc = new ForeignKeyConstraint("FK_lnkBookingTreatment", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                               dsGhostBooking.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);
                fkc.DeleteRule = Rule.Cascade;
                fkc.UpdateRule = Rule.Cascade;
                fkc.AcceptRejectRule = AcceptRejectRule.None;
                dsGhostBooking.Tables["lnkBookingTreatment"].Constraints.Add(fkc);

                DataRelation rel1;

                // The relations are named like the child tables, which GetChildRows on the ghost
                // data set relies on.
                rel1 = new DataRelation(@"Period", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                        dsGhostBooking.Tables["Period"].Columns["Booking_ID"], true);
                dsGhostBooking.Tables["GhostBooking"].ChildRelations.Add(rel1);

                rel1 = new DataRelation(@"lnkBookingTreatment", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                        dsGhostBooking.Tables["lnkBookingTreatment"].Columns["Booking_ID"], true);
                dsGhostBooking.Tables["GhostBooking"].ChildRelations.Add(rel1);

                // GhostType is stored as a byte, so eWatchList values must fit in 0..255.
                DSGhostBooking.GhostBookingRow rGhostBooking = dsGhostBooking.GhostBooking.NewGhostBookingRow();
                rGhostBooking.GhostType = (byte)ghostType;
                // OriginalBooking_ID here is the ID of the booking being moved, while the history
                // row below takes OriginalBookingID from the booking itself.
                rGhostBooking.OriginalBooking_ID = (Int32)drBooking["BookingID"];
                rGhostBooking.Actor_ID = (Int32)drBooking["Actor_ID"];
                if (drBooking["AllDayEvent"] != DBNull.Value) rGhostBooking.AllDayEvent = (Boolean)drBooking["AllDayEvent"];
                if (drBooking["BookingCategory_GUID"] != DBNull.Value) rGhostBooking.BookingCategory_GUID = new Guid(drBooking["BookingCategory_GUID"].ToString());
                if (drBooking["BookingCode"] != DBNull.Value) rGhostBooking.BookingCode = (Int32)drBooking["BookingCode"];
                if (drBooking["BookingDuration_ID"] != DBNull.Value) rGhostBooking.BookingDuration_ID = (Int32)drBooking["BookingDuration_ID"];
                if (drBooking["Business_ID"] != DBNull.Value) rGhostBooking.Business_ID = (Int32)drBooking["Business_ID"];
                if (drBooking["Busy"] != DBNull.Value) rGhostBooking.Busy = (Boolean)drBooking["Busy"];
                if (drBooking["Description"] != DBNull.Value) rGhostBooking.Description = drBooking["Description"].ToString();
                if (drBooking["Duration"] != DBNull.Value) rGhostBooking.Duration = (Int32)drBooking["Duration"];
                if (drBooking["IsRecurring"] != DBNull.Value) rGhostBooking.IsRecurring = (Boolean)drBooking["IsRecurring"];
                if (drBooking["Meeting_ID"] != DBNull.Value) rGhostBooking.Meeting_ID = (Int32)drBooking["Meeting_ID"];
                if (drBooking["Private"] != DBNull.Value) rGhostBooking.Private = (Boolean)drBooking["Private"];
                if (drBooking["RegByUser_ID"] != DBNull.Value) rGhostBooking.RegByUser_ID = (Int32)drBooking["RegByUser_ID"];
                if (drBooking["RespEmployee_ID"] != DBNull.Value) rGhostBooking.RespEmployee_ID = (Int32)drBooking["RespEmployee_ID"];
                // A ghost booking always starts without the short notice flag, whatever the source
                // booking had.
                rGhostBooking.ShortNotice = false;
                // TS_Booking is copied without a DBNull check, so the source row must carry a
                // timestamp or the cast fails.
                rGhostBooking.TS_Booking = (byte[])drBooking["TS_Booking"];
                rGhostBooking.Notes = reason;

                // The row is added before the children are built, so GhostBookingID already holds
                // its generated negative key when periods and links copy it.
                dsGhostBooking.GhostBooking.Rows.Add(rGhostBooking);

                foreach (DataRow drChild in drBooking.GetChildRows("Period"))
                {
                    DSGhostBooking.PeriodRow rPeriod = dsGhostBooking.Period.NewPeriodRow();
                    rPeriod.Booking_ID = rGhostBooking.GhostBookingID;
                    if (drChild["Employee_ID"] != DBNull.Value) rPeriod.Employee_ID = (Int32)drChild["Employee_ID"];
                    if (drChild["PeriodDuration"] != DBNull.Value) rPeriod.PeriodDuration = (Int32)drChild["PeriodDuration"];
                    if (drChild["PeriodEnd"] != DBNull.Value) rPeriod.PeriodEnd = (DateTime)drChild["PeriodEnd"];
                    if (drChild["PeriodStart"] != DBNull.Value) rPeriod.PeriodStart = (DateTime)drChild["PeriodStart"];
                    if (drChild["Pride"] != DBNull.Value) rPeriod.Pride = (Int16)drChild["Pride"];

                    dsGhostBooking.Period.Rows.Add(rPeriod);
                }

                foreach (DataRow drTreatment in drBooking.GetChildRows("lnkBookingTreatment"))
                {
                    DSGhostBooking.lnkBookingTreatmentRow lnkBTRow = dsGhostBooking.lnkBookingTreatment.NewlnkBookingTreatmentRow();
                    lnkBTRow.Booking_ID = rGhostBooking.GhostBookingID;
                    lnkBTRow.Treatment_GUID = (Guid)drTreatment["Treatment_GUID"];
                    if (drTreatment["IsMain"] != DBNull.Value) lnkBTRow.IsMain = (Boolean)drTreatment["IsMain"];
                    if (drTreatment["Amount"] != DBNull.Value) lnkBTRow.Amount = (Decimal)drTreatment["Amount"];
                    if (drTreatment["PriceRateType"] != DBNull.Value) lnkBTRow.PriceRateType = Convert.ToInt16(drTreatment["PriceRateType"]);
                    if (drTreatment["PriceList_GUID"] != DBNull.Value) lnkBTRow.PriceList_GUID = (Guid)drTreatment["PriceList_GUID"];
                    if (drTreatment["InsurancePriceList_GUID"] != DBNull.Value) lnkBTRow.InsurancePriceList_GUID = (Guid)drTreatment["InsurancePriceList_GUID"];
                    // OldRecord_ID is the default source of DentalRecord_ID; for OpenHealth the
                    // line below overrides it with the current DentalRecord_ID when one is set.
                    if (drTreatment["OldRecord_ID"] != DBNull.Value) lnkBTRow.DentalRecord_ID = (Int32)drTreatment["OldRecord_ID"];
                    if (ghostType == eWatchList.OpenHealth && (drTreatment["DentalRecord_ID"] != DBNull.Value)) lnkBTRow.DentalRecord_ID = (Int32)drTreatment["DentalRecord_ID"];

                    dsGhostBooking.lnkBookingTreatment.Rows.Add(lnkBTRow);
                }

                // Only QuickRecall and TimeWatch moves leave a booking history entry; other
                // waiting list types save without one.
                if (ghostType == eWatchList.QuickRecall || ghostType == eWatchList.TimeWatch)
                {
                    DSGhostBooking.BookingHistoryRow bkdRow = dsGhostBooking.BookingHistory.NewBookingHistoryRow();
                    bkdRow.Date = DateTime.Now;
                    bkdRow.OldBooking_ID = (Int32)drBooking["BookingID"];
                    // OriginalBookingID is read without a DBNull check, so it must be set on the
                    // source row for these two types.
                    bkdRow.OriginalBooking_ID = (Int32)drBooking["OriginalBookingID"];
                    bkdRow.User_ID = OpusGlobal.Instance().ActiveUser.UserID;
                    bkdRow.TS_Booking = (Byte[])drBooking["TS_Booking"];

                    if (ghostType == eWatchList.QuickRecall)
                        bkdRow.Type = (Int16)BookingHistoryType.MovedToQuickRecall;
                    else
                        bkdRow.Type = (Int16)BookingHistoryType.MovedToTimeWatch;
                    dsGhostBooking.BookingHistory.Rows.Add(bkdRow);
                }

                SaveWaitingListDynamic(dsGhostBooking);
            }

        }

        #endregion Events
    }
}
