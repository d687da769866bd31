/*
 * Keeps an employee's work periods in a DataSet, and writes invoice data for a booking straight to
 * the database. Edited WorkingHour objects are merged into the "WorkPeriod" table. A standard
 * weekday schema can also be generated, or one period copied forward through the rest of its week,
 * merging it with rows already on each target day. Every scheduling path ends by handing the
 * DataSet to SaveWorkingHourDynamic, so callers add or change rows first and the save follows. The
 * invoicing method runs a fixed chain of SQL statements: link treatments, total them, take the
 * next invoice number, insert the invoice and a journal line, then mark the treatment journal rows
 * as invoiced.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic;
using OPUS.Data.Scheduler;
using OPUS.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Data;
using System.Data;
using OPUS.Original;
using System.Windows.Forms;
using System.Collections;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic.DA;
using System.Data.SqlClient;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
	public partial class UIScheduler : BaseUI
    {

        /// <summary>
        /// Merges each WorkingHour in the list into the "WorkPeriod" table, then saves the whole
        /// DataSet; it returns true whenever it returns at all.
        /// </summary>
        internal bool SaveWorkingHour(Form parentForm, ArrayList arrWorkingHours, DataSet dsWorkingHours)
        {
            // With a null list nothing is merged, but the DataSet is still saved below.
            if (arrWorkingHours != null)
            {
                // Each element is cast to WorkingHour by the foreach, so an element of any other
                // type throws InvalidCastException; null entries are skipped.
                foreach (WorkingHour wh in arrWorkingHours)
                {
                    if (wh != null)
                    {
                        // A positive ID is taken to be an existing period, so the table is
                        // searched for a row with that WorkPeriodID before deciding whether to
                        // update or add.
                        if (wh.ID > 0)
                        {
                            DataRow[] drWorkingHours = dsWorkingHours.Tables["WorkPeriod"].Select(
                                "WorkPeriodID = " + wh.ID.ToString()
                                );
                            // A match is updated in place through ConvertWorkingHourToDataSet;
                            // only the first match is used if several share the ID.
                            if (drWorkingHours.Length > 0)
                            {
                                DataRow dataRow = drWorkingHours[0];
                                dataRow = ConvertWorkingHourToDataSet(dataRow, wh, dsWorkingHours);
                            }
                            else
                            {
                                // The ID is positive but no row holds it in this DataSet, so the
                                // period is added as a new row instead of being lost.
                                DataRow dataRow = dsWorkingHours.Tables["WorkPeriod"].NewRow();
                                dataRow = ConvertWorkingHourToDataSet(dataRow, wh, dsWorkingHours);
                                int whID = (int)dataRow["WorkPeriodID"];
                                dsWorkingHours.Tables["WorkPeriod"].Rows.Add(dataRow);
                            }
                        }
                        else
                        {
                            // An ID of zero or below marks a new period, and it is added only when
                            // its Duration is above zero, so an empty new period never creates a
                            // row.
                            if (wh.Duration > 0)
                            {
                                DataRow dataRow = dsWorkingHours.Tables["WorkPeriod"].NewRow();
                                dataRow = ConvertWorkingHourToDataSet(dataRow, wh, dsWorkingHours);
                                int whID = (int)dataRow["WorkPeriodID"];
                                dsWorkingHours.Tables["WorkPeriod"].Rows.Add(dataRow);
                            }
                        }
                    }
                }
            }
            // The save runs even when nothing changed above.
            SaveWorkingHourDynamic(dsWorkingHours, true);
            return true;
        }

        /// <summary>
        /// Treats a day as off when it falls on a weekend day the caller flags, or when its date
        /// matches an entry in the holiday list.
        /// </summary>
        internal bool IsHoliday(DateTime date, bool saturdayAsHoliday, bool sundayAsHoliday)
        {
            // The weekend checks come first, so a flagged Saturday or Sunday returns true without
            // scanning the list.
            if (saturdayAsHoliday && date.DayOfWeek == DayOfWeek.Saturday)
            {
                return true;
            }
            else if (sundayAsHoliday && date.DayOfWeek == DayOfWeek.Sunday)
            {
                return true;
            }
            else
            {
                // Only the calendar date of the argument is compared, so a time of day on date
                // does not matter; a holiday entry carrying a nonzero time never equals date.Date
                // and so never matches.
                foreach (DateTime holiday in Holidays.ArrayHolidayList)
                {
                    if (holiday.CompareTo(date.Date) == 0)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Generates a standard work schema
        /// </summary>
        internal bool GenerateWorkSchema(int resourceID, DateTime startDate, DateTime endDate)
        {
            // Walks back to the Monday on or before startDate, so days earlier in that week are
            // generated too; a Wednesday start also fills its Monday and Tuesday. dt keeps
            // startDate's time of day.
            DateTime dt = startDate;
            while (dt.DayOfWeek != DayOfWeek.Monday)
            {
                dt = dt.AddDays(-1);
            }

            bool generating = true;
            // One SchemaBatch row is added per call so that every WorkPeriod row made below can
            // point to it through Generated_ID.
            DataRow drSchemaBatch = dsWorkPeriod.Tables["SchemaBatch"].NewRow();
            drSchemaBatch["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            drSchemaBatch["Created"] = DateTime.Now;
            dsWorkPeriod.Tables["SchemaBatch"].Rows.Add(drSchemaBatch);

            // Each pass handles one day and then moves dt on by a day.
            while (generating)
            {
                // The stop test runs before the day is filled, so a day is generated only while dt
                // is still earlier than endDate. With both at midnight, the endDate day itself is
                // left out; if endDate is Friday 10:00 and dt is Friday 00:00, Friday is still
                // filled.
                if (DateTime.Compare(dt, endDate) >= 0)
                {
                    generating = false;
                }

                // Saturdays, Sundays and listed holidays get no rows.
                if (generating && !IsHoliday(dt, true, true))
                {
                    DataRow drHours = dsWorkPeriod.Tables["WorkPeriod"].NewRow();
                    drHours["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                    drHours["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    // A resourceID of 0 leaves Resource_ID unset, so the period is not tied to a
                    // resource.
                    if (resourceID != 0)
                    {
                        drHours["Resource_ID"] = resourceID;
                    }
                    drHours["Created"] = DateTime.Now;
                    drHours["Locked"] = 0;
                    // Morning block 08:00 to 12:00 on the same calendar day as dt.
                    drHours["PeriodStart"] = new DateTime(dt.Year, dt.Month, dt.Day, 8, 0, 0);
                    drHours["PeriodEnd"] = new DateTime(dt.Year, dt.Month, dt.Day, 12, 0, 0);
                    // 240 minutes matches the four hours between 08:00 and 12:00.
                    drHours["Duration"] = 240;
                    drHours["AcceptRecall"] = true;
                    drHours["Status"] = eWorkingHourStatus.Valid;
                    // Takes whatever SchemaBatchID the batch row holds after being added to its
                    // table.
                    drHours["Generated_ID"] = drSchemaBatch["SchemaBatchID"];
                    dsWorkPeriod.Tables["WorkPeriod"].Rows.Add(drHours);

                    // Afternoon block 13:00 to 17:00, also 240 minutes, built the same way with a
                    // fresh row.
                    drHours = dsWorkPeriod.Tables["WorkPeriod"].NewRow();
                    drHours["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                    drHours["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    if (resourceID != 0)
                    {
                        drHours["Resource_ID"] = resourceID;
                    }
                    drHours["Created"] = DateTime.Now;
                    drHours["Locked"] = 0;
                    drHours["PeriodStart"] = new DateTime(dt.Year, dt.Month, dt.Day, 13, 0, 0);
                    drHours["PeriodEnd"] = new DateTime(dt.Year, dt.Month, dt.Day, 17, 0, 0);
                    drHours["Duration"] = 240;
                    drHours["AcceptRecall"] = true;
                    drHours["Status"] = eWorkingHourStatus.Valid;
                    drHours["Generated_ID"] = drSchemaBatch["SchemaBatchID"];
                    dsWorkPeriod.Tables["WorkPeriod"].Rows.Add(drHours);
                }
                dt = dt.AddDays(1);
            }

            // Saves the class-level dsWorkPeriod, so rows added to it before this call are saved
            // along with the generated ones.
            SaveWorkingHourDynamic(dsWorkPeriod, true);

            return true;
        }

        /// <summary>
        /// Turns the treatments of one booking into an invoice for the active customer. Each step
        /// feeds the next, and there is no explicit rollback if a later step throws.
        /// </summary>
        internal void AddRowsToAutoInvoiceAndDoInvoice(int bookingID)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@Booking_ID", bookingID)
            };

            // Looks up the booking's model once, then adds one lnkDentalRecordBookingModel row per
            // treatment of the booking with AutoInvoice set to 1.
            string insertScript =
                "DECLARE @BookingModelID INT = (SELECT BookingModel_ID FROM BaseBookingObject WHERE BaseBookingID = @Booking_ID);\r\n" +
                "INSERT INTO lnkDentalRecordBookingModel ([Journal_ID], [BookingModel_ID], [AutoInvoice]) \r\n" +
                "SELECT LBT.DentalRecord_ID, @BookingModelID, 1 FROM lnkBookingTreatment LBT WHERE Booking_ID = @Booking_ID; ";

            int rowsAffected = DatabaseFactory.ExecuteNonQuery(insertScript, null, sqlParameters, 30);
            // No rows inserted means the booking has no linked treatments, so no invoice number is
            // used and nothing else is written.
            if (rowsAffected == 0)
            {
                return;
            }

            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@Booking_ID", bookingID)
            };

            // For each treatment's journal row, the amount is Hon less FkHon, with a missing FkHon
            // counted as 0.
            string selectScript =
                "SELECT J.ID, (J.Hon - ISNULL(J.FkHon, 0)) AS Hon FROM lnkBookingTreatment LBT \r\n" +
                "INNER JOIN Journal J ON J.ID = LBT.DentalRecord_ID \r\n" +
                "WHERE Booking_ID = @Booking_ID; ";

            var dataSet = DatabaseFactory.ExecuteDataSet(selectScript, null, sqlParameters);

            List<int> dentalRecords = new List<int>();
            decimal invoiceSum = 0;
            // Collects the journal IDs for the final update and adds up the amounts; a null Hon
            // goes through NullToDecimal.
            foreach (DataRow row in dataSet.Tables[0].Rows)
            {
                dentalRecords.Add((int) row["ID"]);
                invoiceSum += row["Hon"].NullToDecimal();
            }

            // Rounds to two decimals before the amount is stored and shown; for example 100.125
            // becomes 100.12 under the default banker's rounding.
            invoiceSum = Math.Round(invoiceSum, 2);

            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@RID", _opusGlobal.ActiveBusiness.BLID)
            };

            // A missing InvoiceNo reads as 0, so the first invoice is numbered 1.
            string nextInvoiceNoSelect = "SELECT ISNULL(InvoiceNo, 0) FROM BusinessActor WHERE BusinessLicenseID = @RID ";
            int nextInvoiceNo = DatabaseFactory.ExecuteScalar(nextInvoiceNoSelect, null, sqlParameters);
            nextInvoiceNo++;

            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@RID", _opusGlobal.ActiveBusiness.BLID),
                new SqlParameter("@FaktNo", nextInvoiceNo)
            };

            string nextInvoiceNoUpdate = "UPDATE BusinessActor SET InvoiceNo = @FaktNo WHERE BusinessLicenseID = @RID ";
            // Stores the incremented number back as the counter's new value, so this invoice keeps
            // that number; the read and the write are separate statements.
            DatabaseFactory.ExecuteNonQueryNoTrans(nextInvoiceNoUpdate, sqlParameters);

            short daysToDue = _opusGlobal.ActiveBusiness.DaysToDue;
            short daysDueToReminder1 = _opusGlobal.ActiveBusiness.DaysDueToReminder1;

            // The business's payment terms are replaced by the enterprise's when its setting
            // string equals "True" exactly.
            if (_opusGlobal.ActiveBusiness.UseEnterpriseEcoSettings == "True")
            {
                daysToDue = _opusGlobal.ActiveEnterprise.DaysToDue;
                daysDueToReminder1 = _opusGlobal.ActiveEnterprise.DaysDueToReminder1;
            }

            // Both dates count from the same moment, two seconds from now, and keep only the date
            // part. With 14 days to due and 7 more to the first reminder, dueDate is 14 days on
            // and nextReminder 21 days on.
            DateTime dt = DateTime.Now.AddSeconds(2);
            DateTime nextReminder = dt.AddDays(daysToDue + daysDueToReminder1).Date;
            DateTime dueDate = dt.AddDays(daysToDue).Date;

            // ok, fakta er på plass, da kan vi insert'e ny faktura
            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@BID", _opusGlobal.ActiveEmployee.ELID),
                new SqlParameter("@RID", _opusGlobal.ActiveBusiness.BLID),
                new SqlParameter("@PID", _opusGlobal.ActiveCustomer.ActorID),
                new SqlParameter("@NextNo", nextInvoiceNo),
                new SqlParameter("@InvoiceSum", invoiceSum),
                new SqlParameter("@NestePurring", nextReminder),
                new SqlParameter("@Dato", dt),
                new SqlParameter("@Forfall", dueDate)
            };

            // The invoice starts with its full sum also as the remaining amount, and with 0 in
            // PurreStatus, Betalt and Slettet; OriginalDueDate gets the same due date. The
            // trailing SELECT @@IDENTITY returns the new row's identity to ExecuteScalar.
            string invoiceInsert =
                "INSERT INTO Betaling(BID, RID, PID, [No], NoX, Bel, RestBel, PurreStatus, Betalt, NestePurring, Dato, Forfall, Slettet, PL, [Type], OCR, OriginalDueDate)\r\n" +
                "VALUES(@BID, @RID, @PID, @NextNo, NULL, @InvoiceSum, @InvoiceSum, 0, 0, @NestePurring, @Dato, @Forfall, 0, 1, 9, NULL, @Forfall);\r\n" +
                "SELECT @@IDENTITY; ";

            // fID is the new invoice row's identity and links the journal line, the treatment rows
            // and the OCR step to this invoice.
            int fID = DatabaseFactory.ExecuteScalar(invoiceInsert, null, sqlParameters);

            // The displayed invoice number is the counter value with a "P-" prefix, so number 1042
            // is shown as "P-1042".
            string fakturaNo = "P-" + nextInvoiceNo.ToString();

            // The journal text is built from a resource format string with the invoice number and
            // the sum to two decimals; 1234.5 is written as 1234.50, using the current culture's
            // decimal separator.
            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@UserID", _opusGlobal.ActiveUser.UserID),
                new SqlParameter("@BID", _opusGlobal.ActiveEmployee.ELID),
                new SqlParameter("@RID", _opusGlobal.ActiveBusiness.BLID),
                new SqlParameter("@PID", _opusGlobal.ActiveCustomer.ActorID),
                new SqlParameter("@FaktID", fID),
                new SqlParameter("@InvoiceSum", invoiceSum),
                new SqlParameter("@Dato", dt),
                new SqlParameter("@Tekst", string.Format(OPUS.BusinessLogic.Properties.Resources.InvoiceController_CreateInvoice, fakturaNo, invoiceSum.ToString(".00")))
            };

            // Adds one journal line for the invoice itself, already flagged as invoiced and
            // carrying the sum in FaktHon; its returned identity is not used.
            string journalInsert =
                "INSERT INTO Journal ([User_ID], BID, RID, AnBetID, PID, FaktID, Kode, Tekst, Dato, Fakturert, [Status], FaktHon, TVR99)\r\n" +
                "VALUES (@UserID, @BID, @RID, NULL, @PID, @FaktID, 22000, @Tekst, @Dato,\t1, 'P', @InvoiceSum, 0); \r\n" +
                "SELECT @@IDENTITY; ";

            DatabaseFactory.ExecuteScalar(journalInsert, null, sqlParameters);

            sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@FaktID", fID)
            };

            string dentalRecordsString = string.Join(",", dentalRecords);

            // The collected journal IDs are joined into the IN list, for example "17,23", and
            // those treatment rows get the invoice's ID and Fakturert set to 1.
            string journalUpdate = "UPDATE Journal SET FaktID = @FaktID, Fakturert = 1 WHERE ID IN (" + dentalRecordsString + "); ";

            DatabaseFactory.ExecuteNonQuery(journalUpdate, null, sqlParameters, 30);

            // OCR data is created for the new invoice only when the active business has OCR
            // enabled.
            if (modFaktura.IsOcrEnabled(_opusGlobal.ActiveBusiness.ActorID))
            {
                modFaktura.CreateOCR(fID);
            }
        }

        /// <summary>
        /// Copies the first period in the list onto each following day through the next Sunday.
        /// Rows of the same employee and resource on each target day are merged, trimmed or
        /// deleted. The DataSet is then saved and the appointments are refreshed.
        /// </summary>
        internal bool CopyWorkingHour(Form parentForm,
                                      DataSet dsWorkingHours,
                                      eRepeatWorkingHours repeat,
                                      ArrayList workingHours)
        {
            // With an empty list nothing is copied, but the save and refresh below still run.
            if (workingHours.Count > 0)
            {
                WorkingHour tmpFirstWorkingHour = (WorkingHour)workingHours[0];
                bool weekDayFinished = false;
                // Copying starts the day after the template's own date, so that date is never
                // touched.
                DateTime copyDate = tmpFirstWorkingHour.Date;
                copyDate = copyDate.AddDays(1);
                // The loop ends after processing the first Sunday reached. A template on Thursday
                // is copied to Friday and possibly Saturday; a template on Saturday reaches Sunday
                // at once and copies nothing.
                while (!weekDayFinished)
                {
                    bool copyNow = false;
                    int weekday = (int)copyDate.DayOfWeek;
                    // Monday to Friday always qualify, while Saturday and Sunday qualify only when
                    // repeat is eRepeatWorkingHours.weekdays.
                    if (weekday == 6 || weekday == 0)	// 6 - Saturday, 0 - Sunday
                    {
                        if (weekday == 0)
                        {
                            weekDayFinished = true;
                        }
                        if (repeat == eRepeatWorkingHours.weekdays)
                        {
                            copyNow = true;
                        }
                    }
                    else
                    {
                        copyNow = true;
                    }

                    // Sunday is passed as a holiday, so a Sunday is never copied to; Saturday is
                    // skipped only when it is in the holiday list.
                    if (copyNow && IsHoliday(copyDate, false, true))
                    {
                        copyNow = false;
                    }
                    if (copyNow)
                    {
                        // Limits the candidates to valid periods of the active employee on the
                        // same resource, or to resource-less periods when the template has none;
                        // the date is checked per row below.
                        string sql = "Status = " + (int)eWorkingHourStatus.Valid + " AND Employee_ID = " + OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
                        if (tmpFirstWorkingHour.Resource.ID != 0)
                        {
                            sql = sql + " AND Resource_ID = " + tmpFirstWorkingHour.Resource.ID.ToString();
                        }
                        else
                        {
                            sql = sql + " AND Resource_ID IS NULL";
                        }
                        DataView dvWP = dsWorkingHours.Tables["WorkPeriod"].DefaultView;
                        dvWP.Sort = "PeriodStart ASC, PeriodEnd ASC";
                        DataRow[] drWP = dvWP.Table.Select(sql);

                        bool hourAlreadyMarked = false;
                        // periodStart and periodEnd begin as the template's times and are widened
                        // by matching rows. They carry over from row to row within a day and are
                        // reset for each new day.
                        Time periodStart = tmpFirstWorkingHour.StartTime;
                        Time periodEnd = tmpFirstWorkingHour.EndTime;
                        // Set when an existing row already covers the whole template, meaning no
                        // copy is added that day. Once set it stays set for the rest of the day's
                        // rows.
                        bool copyAgain = false;
                        foreach (DataRow drWorkHour in drWP)
                        {
                            hourAlreadyMarked = false;
                            // Rows on other days are left as they are.
                            if (DateTime.Compare(((DateTime)drWorkHour["PeriodStart"]).Date, copyDate.Date) == 0)
                            {
                                bool startMarked = false;
                                // A row with the same AcceptRecall that starts inside the
                                // template's span, ends included, is merged. If it ends at or
                                // after the template's end, the copy is stretched to that end and
                                // the row is flagged for deletion.
                                if (((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall)
                                {
                                    if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) >= 0)
                                    {
                                        if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) <= 0)
                                        {
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) <= 0)
                                            {
                                                hourAlreadyMarked = true;
                                                periodStart = new Time(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute);
                                            }
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) >= 0)
                                            {
                                                hourAlreadyMarked = true;
                                                periodEnd = new Time(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute);
                                            }
                                            startMarked = true;
                                        }
                                    }
                                }

                                // The outer test lets through any row not merged above, but the
                                // change inside applies only when AcceptRecall differs. Such a row
                                // starting after the template's start and no later than its end
                                // has its start moved to the template's end, and its minutes are
                                // recounted. For example, with template 08:00–12:00, a row
                                // 10:00–14:00 becomes 12:00–14:00, Duration 120.
                                if (!startMarked &&
                                    ((((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall) ||
                                    (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) != 0 ||
                                    TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) > 0)))
                                {
                                    if (((bool)drWorkHour["AcceptRecall"]) != tmpFirstWorkingHour.AcceptRecall)
                                    {
                                        if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) > 0)
                                        {
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) <= 0)
                                            {
                                                drWorkHour["PeriodStart"] = new DateTime(copyDate.Year, copyDate.Month, copyDate.Day, tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0);
                                                drWorkHour["Duration"] = ((DateTime)drWorkHour["PeriodEnd"]).Hour * 60 + ((DateTime)drWorkHour["PeriodEnd"]).Minute - (((DateTime)drWorkHour["PeriodStart"]).Hour * 60 + ((DateTime)drWorkHour["PeriodStart"]).Minute);
                                            }
                                        }
                                    }
                                }

                                // Matching on the row's end: a row with the same AcceptRecall that
                                // ends inside the template's span is merged. If it starts at or
                                // before the template's start, the copy is stretched back to that
                                // start and the row is flagged for deletion.
                                bool endMarked = false;
                                if (((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall)
                                {
                                    if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) >= 0)
                                    {
                                        if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) <= 0)
                                        {
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) <= 0)
                                            {
                                                hourAlreadyMarked = true;
                                                periodStart = new Time(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute);
                                            }
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) >= 0)
                                            {
                                                hourAlreadyMarked = true;
                                                periodEnd = new Time(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute);
                                            }
                                            endMarked = true;
                                        }
                                    }
                                }

                                // Mirror of the start trimming: a row with a different
                                // AcceptRecall ending after the template's start and no later than
                                // its end gets its end cut back to the template's start. With
                                // template 08:00–12:00, a row 07:00–09:00 becomes 07:00–08:00,
                                // Duration 60.
                                if (!endMarked &&
                                    ((((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall) ||
                                    (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) != 0 ||
                                     TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) > 0)))
                                {
                                    if (((bool)drWorkHour["AcceptRecall"]) != tmpFirstWorkingHour.AcceptRecall)
                                    {
                                        if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) > 0)
                                        {
                                            if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) <= 0)
                                            {
                                                drWorkHour["PeriodEnd"] = new DateTime(copyDate.Year, copyDate.Month, copyDate.Day, tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0);
                                                drWorkHour["Duration"] = ((DateTime)drWorkHour["PeriodEnd"]).Hour * 60 + ((DateTime)drWorkHour["PeriodEnd"]).Minute - (((DateTime)drWorkHour["PeriodStart"]).Hour * 60 + ((DateTime)drWorkHour["PeriodStart"]).Minute);
                                            }
                                        }
                                    }
                                }

                                // Uses the row's times after any trimming above and ignores
                                // AcceptRecall: a row spanning the whole template on that day
                                // marks it as already covered.
                                if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) <= 0)
                                {
                                    if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) >= 0)
                                    {
                                        copyAgain = true;
                                    }
                                }

                                // Rows merged into the new copy are deleted, since the copy's
                                // widened times now include them; nothing is deleted once
                                // copyAgain is set.
                                if (hourAlreadyMarked && !copyAgain)
                                {
                                    drWorkHour.Delete();
                                }
                            }
                        }
                        // The copy takes its employee, business, resource, lock flag and
                        // AcceptRecall from the template, and its times from the possibly widened
                        // periodStart and periodEnd.
                        if (!copyAgain)
                        {
                            DataRow drCopiedWorkHour = dsWorkingHours.Tables["WorkPeriod"].NewRow();
                            // The employee comes from the template's RespEmployeeID, while the row
                            // filter above used the active employee's ActorID.
                            drCopiedWorkHour["Employee_ID"] = tmpFirstWorkingHour.RespEmployeeID;
                            if (tmpFirstWorkingHour.BusinessID != 0)
                            {
                                drCopiedWorkHour["Business_ID"] = tmpFirstWorkingHour.BusinessID;
                            }
                            if (tmpFirstWorkingHour.Resource.ID != 0)
                            {
                                drCopiedWorkHour["Resource_ID"] = tmpFirstWorkingHour.Resource.ID;
                            }
                            drCopiedWorkHour["Created"] = DateTime.Now;
                            drCopiedWorkHour["Locked"] = tmpFirstWorkingHour.Locked;
                            drCopiedWorkHour["PeriodStart"] = new DateTime(copyDate.Year, copyDate.Month, copyDate.Day, periodStart.Hours, periodStart.Minutes, 0);
                            drCopiedWorkHour["PeriodEnd"] = new DateTime(copyDate.Year, copyDate.Month, copyDate.Day, periodEnd.Hours, periodEnd.Minutes, 0);
                            // Duration is the difference of the two Time values' ToMinutes, so it
                            // follows any widening from merged rows.
                            drCopiedWorkHour["Duration"] = periodEnd.ToMinutes - periodStart.ToMinutes;
                            drCopiedWorkHour["AcceptRecall"] = tmpFirstWorkingHour.AcceptRecall;
                            drCopiedWorkHour["Status"] = eWorkingHourStatus.Valid;
                            dsWorkingHours.Tables["WorkPeriod"].Rows.Add(drCopiedWorkHour);
                        }
                    }
                    copyDate = copyDate.AddDays(1);
                }
            }

            // Saves all inserts, edits and deletions in one call, then refreshes the appointments
            // shown in the parent form; the method returns true whenever it gets this far.
            SaveWorkingHourDynamic(dsWorkingHours, true);
            RefreshAppointments(parentForm);

            return true;
        }
    }
}
