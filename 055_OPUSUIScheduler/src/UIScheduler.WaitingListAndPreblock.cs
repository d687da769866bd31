/*
 * Handles the waiting-list and preblock work of the scheduler UI. It forwards search, find and
 * treatment-price events to their subscribers, and checks through the scheduler web service
 * whether the active employee is linked to a resource. SetToWaitingList copies one booking, with
 * its periods and treatment links, into a fresh DSGhostBooking and saves it. CreatePreblock turns
 * a preblock model row into a Preblock row in the shared dsPreblock, taking employee and business
 * from matching working hours. CheckPreblock tests a proposed booking time against a list of
 * preblocks and may warn the user or ask whether to continue. It also reads dsSchedulerBooking and
 * groupSettings.
 */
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
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using BookingHistoryType = OPUS.UI.Scheduler.eBookingHistoryType; // SetToWaitingList's name of the history type
using System.Threading.Tasks;
using System.Threading;
using System.IO.Compression;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Internal Methods

        /// <summary>
        /// Asks the scheduler web service for the active employee's resource links on every call,
        /// then scans the lnkEmployeeResource table for the given resource. It returns true if any
        /// row's Resource_ID matches and false when the service returns null or no row matches. The
        /// scan does not stop at the first match, but later rows cannot reset the flag, so the
        /// result is the same.
        /// </summary>
        internal bool IsActiveEmployeeConnectedToResource(Int32 resourceID)
        {
            bool isConnected = false;

            // Each call makes a fresh round trip to the service, so callers that check many
            // resources pay one request per resource.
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
        /// Raises FreeAppmtBlockSearched with the caller's sender and arguments unchanged. When no
        /// handler is attached, nothing happens.
        /// </summary>
        public void FreeAppmtBlockIsSearched(object sender, OpusSearchBookingEventArgs e)
        {
            if (FreeAppmtBlockSearched != null)
            {
                FreeAppmtBlockSearched(sender, e);
            }
        }

        /// <summary>
        /// Opens the scheduler before raising FindBooking, so handlers run with the scheduler
        /// already open. The open call happens even when no handler is attached.
        /// </summary>
        public void DoFindBooking(object sender, OpusFindBookingEventArgs e)
        {
            OPUS.Global.OpusGlobal.Instance().OpenScheduler(sender, new EventArgs());
            if (FindBooking != null)
            {
                FindBooking(sender, e);
            }
        }

        /// <summary>
        /// Relays the selected treatment price to any TreatmentPriceSelected subscribers, passing
        /// sender and arguments through as given.
        /// </summary>
        public void TreatmentPriceIsSelected(object sender, OpusTreatmentPriceEventArgs e)
        {
            if (TreatmentPriceSelected != null)
            {
                TreatmentPriceSelected(sender, e);
            }
        }

        /// <summary>
        /// Picks the responsible employee for a preblock from the first working hour that belongs
        /// to the same resource, falls on the booking's start date and covers the booking's start
        /// and end times by hour and minute. For example, a 09:00–09:30 block inside an 08:00–12:00
        /// working hour returns that hour's RespEmployeeID. An 11:45–12:15 block is not covered, so
        /// the search falls through to the active employee. When workingHours is null, the active
        /// employee is returned at once.
        /// </summary>
        private int GetEmployeeIDForPreblock(Resource resource, DateTime bookingStart, DateTime bookingEnd, TimeSlots workingHours = null)
        {
            if (workingHours != null)
            {
                // Seconds are dropped here, so the comparison with the working hour's start and
                // end is by hour and minute only.
                Time bookingStartAsTime = new Time(bookingStart.Hour, bookingStart.Minute);
                Time bookingEndAsTime = new Time(bookingEnd.Hour, bookingEnd.Minute);
                foreach (WorkingHour wh in workingHours)
                {
                    if (wh.Resource == resource)
                    {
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
        /// Turns the booking with the given ID into a ghost booking of the chosen watch-list type.
        /// It does this by building a self-contained DSGhostBooking with its own keys and
        /// relations, copying the booking row and its Period and lnkBookingTreatment children into
        /// it, adding a history row for some types, and saving it through SaveWaitingListDynamic.
        /// If dsBooking has no such booking, the method returns without saving anything. dsBooking
        /// itself is only read.
        /// </summary>
        internal void SetToWaitingList(long bookingID, eWatchList ghostType, bool onPatientsDemand, string reason, DataSet dsBooking)
        {
            // Only the first matching row is used. The filter is numeric because bookingID is a
            // long.
            DataRow[] drArray = dsBooking.Tables["Booking"].Select("BookingID = " + bookingID);

            if (drArray.Length > 0)
            {
                DataRow drBooking = drArray[0];
                DSGhostBooking dsGhostBooking = new DSGhostBooking();

                DataColumn primaryKey;
                ForeignKeyConstraint fkc;

                // GhostBookingID becomes the primary key, with seed -1 and step -1, so new ghost
                // rows are numbered -1, -2 and so on. The ghost row therefore has a key that its
                // child rows can point to before anything is saved.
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

                // The cascade rules keep each Period.Booking_ID in step with its ghost row if
                // GhostBookingID is later changed or the row is deleted. AcceptRejectRule.None
                // means AcceptChanges or RejectChanges on the parent is not passed on to the
                // periods.
                fkc = new ForeignKeyConstraint("FK_Period", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                               dsGhostBooking.Tables["Period"].Columns["Booking_ID"]);
                fkc.DeleteRule = Rule.Cascade;
                fkc.UpdateRule = Rule.Cascade;
                fkc.AcceptRejectRule = AcceptRejectRule.None;
                dsGhostBooking.Tables["Period"].Constraints.Add(fkc);

                // Gives lnkBookingTreatment the same cascade link to the ghost row that the
                // periods have.
                fkc = new ForeignKeyConstraint("FK_lnkBookingTreatment", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                               dsGhostBooking.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);
                fkc.DeleteRule = Rule.Cascade;
                fkc.UpdateRule = Rule.Cascade;
                fkc.AcceptRejectRule = AcceptRejectRule.None;
                dsGhostBooking.Tables["lnkBookingTreatment"].Constraints.Add(fkc);

                DataRelation rel1;

                // Names the relations Period and lnkBookingTreatment, the same names the method
                // uses when it reads children from the source booking.
                rel1 = new DataRelation(@"Period", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                        dsGhostBooking.Tables["Period"].Columns["Booking_ID"], true);
                dsGhostBooking.Tables["GhostBooking"].ChildRelations.Add(rel1);

                rel1 = new DataRelation(@"lnkBookingTreatment", dsGhostBooking.Tables["GhostBooking"].Columns["GhostBookingID"],
                                        dsGhostBooking.Tables["lnkBookingTreatment"].Columns["Booking_ID"], true);
                dsGhostBooking.Tables["GhostBooking"].ChildRelations.Add(rel1);

                // Nullable source columns are copied only when they are not DBNull, because the
                // typed row's setters cast their values. BookingID, Actor_ID and TS_Booking are
                // cast directly, so the source row must have values in them. ShortNotice is always
                // cleared, and the caller's reason goes into Notes.
                DSGhostBooking.GhostBookingRow rGhostBooking = dsGhostBooking.GhostBooking.NewGhostBookingRow();
                rGhostBooking.GhostType = (byte)ghostType;
                rGhostBooking.OriginalBooking_ID = (Int32)drBooking["BookingID"];
                rGhostBooking.Actor_ID = (Int32)drBooking["Actor_ID"];
                if (drBooking["AllDayEvent"] != DBNull.Value) rGhostBooking.AllDayEvent = (Boolean)drBooking["AllDayEvent"];
                // The category GUID is rebuilt from its string form, so the source column may hold
                // either a Guid or its text.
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
                rGhostBooking.ShortNotice = false;
                rGhostBooking.TS_Booking = (byte[])drBooking["TS_Booking"];
                rGhostBooking.Notes = reason;

                // The ghost row is added before any child, because FK_Period and
                // FK_lnkBookingTreatment only accept child rows whose Booking_ID already has a
                // matching parent.
                dsGhostBooking.GhostBooking.Rows.Add(rGhostBooking);

                // This reads through a relation named Period on dsBooking's Booking table. If
                // dsBooking lacks that relation, GetChildRows throws.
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

                // Treatment_GUID is cast without a DBNull check, so every treatment link in the
                // source booking must carry one.
                foreach (DataRow drTreatment in drBooking.GetChildRows("lnkBookingTreatment"))
                {
                    DSGhostBooking.lnkBookingTreatmentRow lnkBTRow = dsGhostBooking.lnkBookingTreatment.NewlnkBookingTreatmentRow();
                    lnkBTRow.Booking_ID = rGhostBooking.GhostBookingID;
                    lnkBTRow.Treatment_GUID = (Guid)drTreatment["Treatment_GUID"];
                    if (drTreatment["IsMain"] != DBNull.Value) lnkBTRow.IsMain = (Boolean)drTreatment["IsMain"];
                    if (drTreatment["Amount"] != DBNull.Value) lnkBTRow.Amount = (Decimal)drTreatment["Amount"];
                    // Convert.ToInt16 accepts any numeric type the source column holds, where a
                    // direct cast to Int16 would need the exact type.
                    if (drTreatment["PriceRateType"] != DBNull.Value) lnkBTRow.PriceRateType = Convert.ToInt16(drTreatment["PriceRateType"]);
                    if (drTreatment["PriceList_GUID"] != DBNull.Value) lnkBTRow.PriceList_GUID = (Guid)drTreatment["PriceList_GUID"];
                    if (drTreatment["InsurancePriceList_GUID"] != DBNull.Value) lnkBTRow.InsurancePriceList_GUID = (Guid)drTreatment["InsurancePriceList_GUID"];
                    // DentalRecord_ID is first filled from OldRecord_ID. For OpenHealth only, the
                    // next line replaces it with the source DentalRecord_ID when that is present.
                    // An OpenHealth link with a null DentalRecord_ID keeps the OldRecord_ID value.
                    if (drTreatment["OldRecord_ID"] != DBNull.Value) lnkBTRow.DentalRecord_ID = (Int32)drTreatment["OldRecord_ID"];
                    if (ghostType == eWatchList.OpenHealth && (drTreatment["DentalRecord_ID"] != DBNull.Value)) lnkBTRow.DentalRecord_ID = (Int32)drTreatment["DentalRecord_ID"];

                    dsGhostBooking.lnkBookingTreatment.Rows.Add(lnkBTRow);
                }

                // Only QuickRecall and TimeWatch get a BookingHistory row. Other watch-list types
                // are saved with no history entry. OriginalBookingID is cast without a null check
                // here, so the source booking must have it set for these two types.
                if (ghostType == eWatchList.QuickRecall || ghostType == eWatchList.TimeWatch)
                {
                    DSGhostBooking.BookingHistoryRow bkdRow = dsGhostBooking.BookingHistory.NewBookingHistoryRow();
                    bkdRow.Date = DateTime.Now;
                    bkdRow.OldBooking_ID = (Int32)drBooking["BookingID"];
                    bkdRow.OriginalBooking_ID = (Int32)drBooking["OriginalBookingID"];
                    bkdRow.User_ID = OpusGlobal.Instance().ActiveUser.UserID;
                    bkdRow.TS_Booking = (Byte[])drBooking["TS_Booking"];

                    if (ghostType == eWatchList.QuickRecall)
                        bkdRow.Type = (Int16)BookingHistoryType.MovedToQuickRecall;
                    else
                        bkdRow.Type = (Int16)BookingHistoryType.MovedToTimeWatch;
                    dsGhostBooking.BookingHistory.Rows.Add(bkdRow);
                }

                // The saved dataset holds exactly one ghost row plus its copied children and the
                // optional history row. It goes out of scope after this call.
                SaveWaitingListDynamic(dsGhostBooking);
            }

        }

        #endregion Events

        /// <summary>
        /// Works like GetEmployeeIDForPreblock but returns a working hour's BusinessID. Working
        /// hours are consulted only when the group setting PrefUseBusinessOnWorkingHours is on, and
        /// a matching hour must have a BusinessID above 0. For example, with the setting off, or
        /// with a covering hour whose BusinessID is 0, the active business's ActorID is returned.
        /// </summary>
        private int GetBusinessIDForPreblock(Resource resource, DateTime bookingStart, DateTime bookingEnd, TimeSlots workingHours = null)
        {
            bool useBusinessOnWorkingHours = groupSettings[PlannerSettings.PrefUseBusinessOnWorkingHours].ValueToBool();

            if (workingHours != null && useBusinessOnWorkingHours)
            {
                Time bookingStartAsTime = new Time(bookingStart.Hour, bookingStart.Minute);
                Time bookingEndAsTime = new Time(bookingEnd.Hour, bookingEnd.Minute);
                foreach (WorkingHour wh in workingHours)
                {
                    if (wh.Resource == resource)
                    {
                        if ((wh.Date.Date == bookingStart.Date) &&
                             wh.StartTime <= bookingStartAsTime &&
                             wh.EndTime >= bookingEndAsTime &&
                             wh.BusinessID > 0)
                        {
                            return wh.BusinessID;
                        }
                    }
                }
            }
            return OpusGlobal.Instance().ActiveBusiness.ActorID;

        }

        /// <summary>
        /// Adds one Preblock row to dsPreblock from the model. The row starts at the given hour and
        /// minute on date's day and lasts duration minutes. The model's item-code-group and
        /// booking-category links are copied as child rows, and the whole dataset is passed to
        /// SavePreblockDynamic. Before that, a ValidFor of 1 with resource ID 0 returns with
        /// nothing created, and so does a ValidFor of 2 with a non-zero resource ID.
        /// </summary>
        internal void CreatePreblock(Form parentForm, DateTime date, int hour, int minute, int duration, Resource resource, DataRow drPreblockModel, bool CreatedInWorkScheduleMode, TimeSlots workingHours = null)
        {
            // Bugfix 12169: Setter preblokke kun til bookinger med emner
            if ((byte)drPreblockModel["ValidFor"] == 1 && resource.ID == 0)
            {
                return;
            }

            // Bugfix 17804: Verificer at ressourcer med emner på lektion/hjemme/orlov IKKE har preblokke.
            if ((byte)drPreblockModel["ValidFor"] == 2 && resource.ID != 0)
            {
                return;
            }

            if (drPreblockModel != null)
            {
                DataRow dr = dsPreblock.Tables["Preblock"].NewRow();

                // A resource ID of 0 is stored as a null Resource_ID rather than as the number 0.
                if (resource.ID == 0)
                    dr["Resource_ID"] = System.DBNull.Value;
                else
                    dr["Resource_ID"] = resource.ID;
                dr["RegByUser_ID"] = OpusGlobal.Instance().ActiveUser.UserID;

                // Only date's year, month and day are used, and any time part of date is ignored.
                // For example, hour 9, minute 30 and duration 45 give a Start of 09:30 and an End
                // of 10:15 on that day. A duration that runs past midnight makes End fall on the
                // next day.
                DateTime s = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);
                dr["Start"] = s;
                DateTime e = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0).AddMinutes(duration);
                dr["End"] = e;
                dr["Duration"] = duration;
                dr["CreatedInWorkScheduleMode"] = CreatedInWorkScheduleMode;
                dr["Expired"] = false;
                // When Expires is null or negative, no ExpireDate is set and Expired stays false.
                // CheckPreblock likewise treats an Expires of -1 as never expiring. Otherwise
                // ExpireDate is midnight of the block's day minus Expires days. For example, with
                // Expires 2, ExpireDate is midnight two days before the block's day.
                if (drPreblockModel["Expires"] != DBNull.Value && (Int16)drPreblockModel["Expires"] >= 0)
                {
                    dr["ExpireDate"] = new DateTime(date.Year, date.Month, date.Day, 0, 0, 0).AddDays(-((Int16)drPreblockModel["Expires"]));
                    if (DateTime.Compare((DateTime)dr["ExpireDate"], DateTime.Now) > 0)
                    {
                        dr["Expired"] = true;
                    }
                }
                dr["Name"] = drPreblockModel["Name"];
                dr["Description"] = drPreblockModel["Description"];
                dr["Code"] = drPreblockModel["Code"];
                dr["ValidFor"] = drPreblockModel["ValidFor"];

                // The employee and business are resolved from the block's own start and end, so a
                // block that fits inside a resource's working hour inherits that hour's employee
                // and, when the setting allows, its business.
                dr["Employee_ID"] = GetEmployeeIDForPreblock(resource, s, e, workingHours);
                dr["Business_ID"] = GetBusinessIDForPreblock(resource, s, e, workingHours);

                dr["PreblockType"] = drPreblockModel["PreblockType"];
                dr["Expires"] = drPreblockModel["Expires"];
                dr["AmountEachHour"] = drPreblockModel["AmountEachHour"];
                dr["UseAccumulatedAmount"] = drPreblockModel["UseAccumulatedAmount"];
                dr["IsBlocking"] = drPreblockModel["IsBlocking"];
                dr["PatientHealthGroup"] = drPreblockModel["PatientHealthGroup"];
                dr["PatientHealthGroupNone"] = drPreblockModel["PatientHealthGroupNone"];
                dr["Colour"] = drPreblockModel["Colour"];
                dr["AllowAllReschedule"] = drPreblockModel["AllowAllReschedule"];

                // The Preblock row is added before its links are built, and each link reads
                // dr["PreBlockID"] afterwards. The links therefore carry whatever key the Preblock
                // table assigned to the new row.
                dsPreblock.Tables["Preblock"].Rows.Add(dr);

                // Each item-code-group link of the model is copied with its AllowItem flag,
                // pointing at the new preblock.
                DataRow[] drRelationsItemCodeGroups = drPreblockModel.GetChildRows("lnkPreblockModelItemCodeGroup");
                for (int i = 0; i < drRelationsItemCodeGroups.Length; i++)
                {
                    DataRow drNew = dsPreblock.Tables["lnkPreblockItemCodeGroup"].NewRow();
                    drNew["PreBlock_ID"] = dr["PreBlockID"];
                    drNew["ItemCodeGroup_ID"] = drRelationsItemCodeGroups[i]["ItemCodeGroup_ID"];
                    drNew["AllowItem"] = drRelationsItemCodeGroups[i]["AllowItem"];

                    dsPreblock.Tables["lnkPreblockItemCodeGroup"].Rows.Add(drNew);
                }

                // The same array variable is reused for the model's booking-category links, which
                // are copied the same way into lnkPreblockBookingCategory.
                drRelationsItemCodeGroups = drPreblockModel.GetChildRows("lnkPreblockModelBookingCategory");
                for (int i = 0; i < drRelationsItemCodeGroups.Length; i++)
                {
                    DataRow drNew = dsPreblock.Tables["lnkPreblockBookingCategory"].NewRow();
                    drNew["PreBlock_ID"] = dr["PreBlockID"];
                    drNew["BookingCategory_GUID"] = drRelationsItemCodeGroups[i]["BookingCategory_GUID"];
                    drNew["AllowItem"] = drRelationsItemCodeGroups[i]["AllowItem"];

                    dsPreblock.Tables["lnkPreblockBookingCategory"].Rows.Add(drNew);
                }

                // The whole shared dsPreblock dataset is passed on, not only the rows added by
                // this call.
                SavePreblockDynamic(dsPreblock);
            }
        }

        /// <summary>
        /// Returns true when the booking starting at checkDate for duration minutes may be placed,
        /// and false when a preblock stops it. Preblocks are checked in list order. The loop ends
        /// at the first one that sets cont to false and is not overridden by the user. A null
        /// tsPreBlocks returns true. Price, Treatment and Internet rules are checked only when
        /// fullValidation is true. When showMsg is true, a refusal is shown to the user. Depending
        /// on the preblock, the user may then answer Yes to keep going.
        /// </summary>
        private bool CheckPreblock(DateTime checkDate, int duration, TimeSlots tsPreBlocks, Booking booking, bool recall, bool meeting, bool fullValidation, Boolean showMsg)
        {
            bool cont = true;

            if (tsPreBlocks != null)
            {
                int idx = 0;
                string preblockMessageText = "";
                Boolean found = false;
                Boolean expired;
                // cont is part of the loop condition, so once a preblock refuses and the user does
                // not override it, no later preblock is examined.
                for (; cont && idx < tsPreBlocks.Count; idx++)
                {
                    found = false;
                    // Only blocks valid for all resources, or resource-only blocks whose resource
                    // matches the booking's, are considered. Any other block is skipped, and no
                    // message is shown for it.
                    PreBlock pb = (PreBlock)tsPreBlocks[idx];

                    if (pb.ValidFor == (int)ePreblockValidFor.AllResources || (pb.ValidFor == (int)ePreblockValidFor.OnlyResources && pb.Resource != null && pb.Resource.ID == booking.Resource.ID))  // Bugfix 17804: Her sikres det, at blokke der er oprettet for 'Alle ressourcer' eller 'Ressourcer med emner' behandles.
                    {
                        expired = false;
                        // An Expires of -1, or an unset ExpireDate (DateTime.MinValue), means the
                        // block never expires. Otherwise it has expired once the current time
                        // reaches ExpireDate.
                        if (pb.Expires != -1)
                        {
                            if (pb.ExpireDate != DateTime.MinValue && DateTime.Compare(DateTime.Now, pb.ExpireDate) >= 0)
                                expired = true;
                        }
                        if (!expired)
                        {
                            // The four tests check whether the booking's start lies inside the
                            // block, its end lies inside the block, the block's start lies inside
                            // the booking, or the block's end lies inside the booking. Intervals
                            // that only touch do not overlap. For example, against a 10:00–11:00
                            // block, a booking at 09:30 for 30 minutes passes no test, while one
                            // at 09:45 for 30 minutes matches the second test.
                            if (DateTime.Compare(checkDate, pb.Date) >= 0 && DateTime.Compare(checkDate, pb.EndDate) < 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(checkDate.AddMinutes(duration), pb.Date) > 0 && DateTime.Compare(checkDate.AddMinutes(duration), pb.EndDate) <= 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(pb.Date, checkDate) >= 0 && DateTime.Compare(pb.Date, checkDate.AddMinutes(duration)) < 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(pb.EndDate, checkDate) > 0 && DateTime.Compare(pb.EndDate, checkDate.AddMinutes(duration)) <= 0)
                            {
                                found = true;
                            }
                        }

                        if (!expired && found)
                        {
                            // A Standard block refuses any overlapping booking. A Recall block
                            // refuses only when the booking is not a recall.
                            if (pb.PreBlockType == ePreblockType.Standard)
                            {
                                cont = false;
                                preblockMessageText = Properties.Resources.UIScheduler_PreblockAll;
                            }
                            else if ((pb.PreBlockType == ePreblockType.Recall) && !recall)
                            {
                                cont = false;
                                preblockMessageText = Properties.Resources.UIScheduler_PreblockRecall;
                            }
                            else if (pb.PreBlockType == ePreblockType.Patient)
                            {
                                // Patient blocks are judged by age band. When there is no patient,
                                // or the birth date is unset, cont is left unchanged. Age is the
                                // difference in calendar years only. For example, a check in
                                // January of the third calendar year after a December birth counts
                                // as 3, not 2.
                                OPUS.Data.Main.Patient p = booking.Patient;
                                if (p != null && !TimeSlots.CompareDate(p.BirthDate, DateTime.MinValue))
                                {
                                    int age = checkDate.Year - p.BirthDate.Year;
                                    // When PatientHealthGroup is set, it lists the admitted bands.
                                    // The bands are 0–2 ChildSlotAge, 3–19 ChildAge, 20–64
                                    // YoungAdult and 65 and over OldAge. The booking passes only
                                    // if IsAge reports the patient's band in that group. A
                                    // negative age falls into the first band.
                                    if (pb.PatientHealthGroup != ePatientHealthGroup.None) //indsnævre 
                                    {
                                        if (age <= 2)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.ChildSlotAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 3 && age <= 19)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.ChildAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 20 && age <= 64)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.YoungAdult))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 65)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.OldAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else
                                        {
                                            cont = false;
                                        }
                                    }
                                    else if (pb.PatientHealthGroupNone != ePatientHealthGroup.None)  //udvide
                                    {
                                        if (age <= 2)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.ChildSlotAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 3 && age <= 19)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.ChildAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 20 && age <= 64)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.YoungAdult))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 65)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.OldAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else
                                        {
                                            cont = false;
                                        }
                                    }

                                    // For a blocking Patient block, the message also asks the user
                                    // to choose a patient.
                                    if (!cont)
                                    {
                                        if (pb.IsBlocking)
                                        {
                                            preblockMessageText = Properties.Resources.UIScheduler_PreblockAge + "\n" + Properties.Resources.UIScheduler_ChoosePatient;
                                        }
                                        else
                                        {
                                            preblockMessageText = Properties.Resources.UIScheduler_PreblockAge;
                                        }
                                    }
                                }
                            }
                            else if (fullValidation)
                            {
                                // A Price block passes when the average amount per minute reaches
                                // AmountEachHour divided by 60. For example, 600 per hour needs 10
                                // per minute. A 30-minute booking with treatments worth 240 gives
                                // 8 per minute, so it fails unless the overlapping bookings
                                // counted below raise the average. The booking's own minutes come
                                // only from dentist periods when it has any. If it has none, all
                                // periods count.
                                if (pb.PreBlockType == ePreblockType.Price)
                                {
                                    cont = false;
                                    int totalDuration = 0;
                                    decimal totalAmount = 0;
                                    Boolean onlyDentists = false;

                                    foreach (Period period in booking.Periods)
                                    {
                                        if (period.Pride == ePride.Dentist)
                                            onlyDentists = true;
                                    }

                                    foreach (Period period in booking.Periods)
                                    {
                                        if (onlyDentists == false || period.Pride == ePride.Dentist)
                                            totalDuration = totalDuration + period.Duration;
                                    }

                                    foreach (Treatment treat in booking.Treatments)
                                    {
                                        totalAmount = totalAmount + treat.Price;
                                    }

                                    DateTime startOfDay = new DateTime(pb.Date.Year, pb.Date.Month, pb.Date.Day, 0, 0, 1);
                                    DateTime endOfDay = new DateTime(pb.Date.Year, pb.Date.Month, pb.Date.Day, 23, 59, 59);

                                    // The query fetches bookings that start and end within the
                                    // block's calendar day, using the day bounds built just above.
                                    DataRow[] drBookings = dsSchedulerBooking.Tables["Booking"].Select("Start >= '" + startOfDay.ToString("yyyy-MM-dd HH:mm:ss") + "' AND End <= '" + endOfDay.ToString("yyyy-MM-dd HH:mm:ss") + "'");
                                    if (drBookings.Length > 0)
                                    {
                                        DateTime hStartPB = pb.Date;
                                        DateTime hEndPB = pb.EndDate;

                                        // With UseAccumulatedAmount, other bookings are measured
                                        // against the block's whole span. Without it, they are
                                        // measured against the span of the booking being checked.
                                        if (!pb.UseAccumulatedAmount)
                                        {
                                            hStartPB = booking.Date;
                                            hEndPB = hStartPB.AddMinutes(booking.Duration);
                                        }

                                        for (int i = 0; i < drBookings.Length; i++)
                                        {
                                            // Each row's span for this overlap test is its Start
                                            // plus the duration argument, and the same four tests
                                            // as above are applied.
                                            Boolean er = false;
                                            // Start Between on the day
                                            if (DateTime.Compare((DateTime)drBookings[i]["Start"], hStartPB) >= 0 && DateTime.Compare((DateTime)drBookings[i]["Start"], hEndPB) < 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(((DateTime)drBookings[i]["Start"]).AddMinutes(duration), hStartPB) > 0 && DateTime.Compare(((DateTime)drBookings[i]["Start"]).AddMinutes(duration), hEndPB) <= 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(hStartPB, (DateTime)drBookings[i]["Start"]) >= 0 && DateTime.Compare(hStartPB, ((DateTime)drBookings[i]["Start"]).AddMinutes(duration)) < 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(hEndPB, (DateTime)drBookings[i]["Start"]) > 0 && DateTime.Compare(hEndPB, ((DateTime)drBookings[i]["Start"]).AddMinutes(duration)) <= 0)
                                            {
                                                er = true;
                                            }

                                            // The booking being checked is skipped by ID, because
                                            // its own duration and amount were already added.
                                            if (er && booking.ID != (int)drBookings[i]["BookingID"])
                                            {
                                                if (pb.ValidFor == (int)ePreblockValidFor.AllResources || pb.ValidFor == (int)ePreblockValidFor.OnlyResources && pb.Resource.ID == booking.Resource.ID)
                                                {
                                                    int periodDuration = 0;
                                                    int bookingDuration = 0;
                                                    decimal bookingAmount = 0;
                                                    Boolean onlyDentist = false;
                                                    DataRow[] drPeriods = drBookings[i].GetChildRows("Period");
                                                    DataRow[] drLnks;
                                                    decimal ammountPerHour;
                                                    if (drPeriods.Length > 0)
                                                    {
                                                        foreach (DataRow drPeriod in drPeriods)
                                                        {
                                                            if (Convert.ToInt32(drPeriod["Pride"]) == 1)
                                                                onlyDentist = true;
                                                        }

                                                        foreach (DataRow drPeriod in drPeriods)
                                                        {
                                                            if (onlyDentist == false || Convert.ToInt32(drPeriod["Pride"]) == 1)
                                                            {
                                                                onlyDentist = true;
                                                                bookingDuration = bookingDuration + (int)drPeriod["PeriodDuration"];

                                                                // Only the part of each period inside the window is
                                                                // counted. For example, with a 10:00–11:00 window, a
                                                                // 09:30–10:20 period adds 20 minutes, a 10:40–11:30
                                                                // period adds 20 minutes, and a period wholly inside
                                                                // adds its PeriodDuration. The arithmetic uses hours
                                                                // and minutes only.
                                                                if (DateTime.Compare((DateTime)drPeriod["PeriodStart"], hStartPB) < 0)
                                                                {
                                                                    if (DateTime.Compare((DateTime)drPeriod["PeriodEnd"], hStartPB) > 0)
                                                                        periodDuration = periodDuration + ((DateTime)drPeriod["PeriodEnd"]).Hour * 60 + ((DateTime)drPeriod["PeriodEnd"]).Minute - hStartPB.Hour * 60 - hStartPB.Minute;
                                                                }
                                                                else if (DateTime.Compare((DateTime)drPeriod["PeriodEnd"], hEndPB) > 0)
                                                                {
                                                                    if (DateTime.Compare((DateTime)drPeriod["PeriodStart"], hEndPB) < 0)
                                                                        periodDuration = periodDuration + hEndPB.Hour * 60 + hEndPB.Minute - ((DateTime)drPeriod["PeriodStart"]).Hour * 60 - ((DateTime)drPeriod["PeriodStart"]).Minute;
                                                                }
                                                                else
                                                                {
                                                                    periodDuration = periodDuration + (int)drPeriod["PeriodDuration"];
                                                                }
                                                            }
                                                        }
                                                    }

                                                    drLnks = drBookings[i].GetChildRows("lnkBookingTreatment");
                                                    if (drLnks.Length > 0)
                                                    {
                                                        foreach (DataRow drLnk in drLnks)
                                                        {
                                                            if (drLnk["Amount"] != DBNull.Value)
                                                                bookingAmount = bookingAmount + (decimal)drLnk["Amount"];
                                                        }
                                                    }

                                                    // ammountPerHour holds bookingAmount divided by
                                                    // bookingDuration, the amount per booked minute.
                                                    // That rate is multiplied by the overlapped minutes.
                                                    // For example, 300 over 60 minutes with a 20-minute
                                                    // overlap adds 100 to totalAmount and 20 to
                                                    // totalDuration. A booking with no overlapped
                                                    // minutes adds nothing.
                                                    ammountPerHour = 0;
                                                    if (periodDuration != 0)
                                                    {
                                                        ammountPerHour = bookingAmount / bookingDuration;
                                                        totalAmount = totalAmount + ammountPerHour * periodDuration;
                                                        totalDuration = totalDuration + periodDuration;
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // If no minutes were counted, cont stays false and the block
                                    // refuses the booking.
                                    if (totalDuration != 0 && totalAmount / totalDuration >= pb.AmountEachHour / 60)
                                    {
                                        cont = true;
                                    }
                                    if (!cont)
                                    {
                                        preblockMessageText = Properties.Resources.UIScheduler_PreblockPrice;
                                    }
                                }
                                else if (pb.PreBlockType == ePreblockType.Treatment || pb.PreBlockType == ePreblockType.Internet)
                                {
                                    // bcf records whether the booking's category passes. A deny
                                    // entry (AllowItem false) that matches fails at once. A deny
                                    // entry that does not match sets a tentative pass. An allow
                                    // entry that matches passes at once. With no entries, or when
                                    // the booking has no category GUID, bcf stays false and the
                                    // block refuses. For example, with deny A and allow B, a
                                    // booking in B passes, a booking in A fails, and with only
                                    // allow B a booking in C fails.
                                    Boolean bcf = false;
                                    foreach (ItemBookingCategory bc in pb.ItemBookingCategories)
                                    {
                                        if (!bc.AllowItem)
                                        {
                                            if (booking.BookingCategoryGUID != null)
                                            {
                                                if (bc.BookingCategoryGUID == booking.BookingCategoryGUID)
                                                {
                                                    bcf = false;
                                                    break;
                                                }
                                                else
                                                    bcf = true;
                                            }
                                        }
                                        else
                                        {
                                            if (booking.BookingCategoryGUID != null)
                                            {
                                                if (bc.BookingCategoryGUID == booking.BookingCategoryGUID)
                                                {
                                                    bcf = true;
                                                    break;
                                                }
                                            }
                                        }
                                    }
                                    if (!bcf)
                                    {
                                        cont = false;
                                        preblockMessageText = Properties.Resources.UIScheduler_PreblockTreatment;
                                    }
                                }
                            }
                        }
                        // When showMsg is false, a refusal stands with no prompt. A blocking
                        // non-Patient block, or a Patient block under fullValidation, only shows a
                        // warning and keeps the refusal. Any other refusal asks whether to
                        // continue. Yes sets cont back to true, so the loop moves on to the next
                        // preblock.
                        if (showMsg && !cont)
                        {
                            if ((pb.IsBlocking && pb.PreBlockType != ePreblockType.Patient) || (pb.PreBlockType == ePreblockType.Patient & fullValidation))
                            {
                                OPUS.UI.General.UserMessage.ShowWarning(preblockMessageText);
                            }
                            else if (OPUS.UI.General.UserMessage.ShowWarningQuestion(preblockMessageText + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false)) == DialogResult.Yes)
                            {
                                cont = true;
                            }
                        }
                    }
                }
            }
            // The result is true when no applicable preblock refused, or when the user chose to
            // continue past every refusal.
            return cont;
        }
    }
}
