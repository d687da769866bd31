// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.7.cs; each member with its first error:
//   internal bool CopyWorkingHour(Form parentForm,  --  CS0117: 'eRepeatWorkingHours' does not contain a definition for 'weekdays'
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
    public partial class UIScheduler
    {
        /// <summary>
        /// Copies the first working hour in the list to each following day up to and including the
        /// next Sunday. Any other entries in the list are not used.
        /// </summary>
        internal bool CopyWorkingHour(Form parentForm,
                                      DataSet dsWorkingHours,
                                      eRepeatWorkingHours repeat,
                                      ArrayList workingHours)
        {
            if (workingHours.Count > 0)
            {
                WorkingHour tmpFirstWorkingHour = (WorkingHour)workingHours[0];
                bool weekDayFinished = false;
                DateTime copyDate = tmpFirstWorkingHour.Date;
                // Copying starts on the day after the source hour, never on the source day itself.
                copyDate = copyDate.AddDays(1);
                while (!weekDayFinished)
                {
                    bool copyNow = false;
                    int weekday = (int)copyDate.DayOfWeek;
                    // Sunday always ends the loop after it is handled. Saturday and Sunday receive
                    // a copy only when the repeat mode is weekdays.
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

                    // Only Sunday is passed as a weekend holiday here. A Saturday reaching this
                    // point is skipped only if it is in the holiday list.
                    if (copyNow && IsHoliday(copyDate, false, true))
                    {
                        copyNow = false;
                    }
                    if (copyNow)
                    {
                        // Existing rows are compared only if they are Valid, belong to the active
                        // employee, and have the same resource as the source hour, or no resource
                        // when the source has none.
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
                        // These values start as the copied range and can widen to absorb
                        // overlapping rows. They are reset for each copied day.
                        Time periodStart = tmpFirstWorkingHour.StartTime;
                        Time periodEnd = tmpFirstWorkingHour.EndTime;
                        bool copyAgain = false;
                        foreach (DataRow drWorkHour in drWP)
                        {
                            hourAlreadyMarked = false;
                            if (DateTime.Compare(((DateTime)drWorkHour["PeriodStart"]).Date, copyDate.Date) == 0)
                            {
                                bool startMarked = false;
                                // A row with the same AcceptRecall value whose start lies inside
                                // the copied range is merged. The new period can take the row's
                                // earlier start or later end, and the row is marked for deletion.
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

                                if (!startMarked &&
                                    ((((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall) ||
                                    (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) != 0 ||
                                    TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) > 0)))
                                {
                                    // A row with the other AcceptRecall value that starts inside
                                    // the copied range has its start moved to the copied end, and
                                    // its duration is recalculated in minutes.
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

                                bool endMarked = false;
                                // This is the same merge as above, applied when the row's end lies
                                // inside the copied range.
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

                                if (!endMarked &&
                                    ((((bool)drWorkHour["AcceptRecall"]) == tmpFirstWorkingHour.AcceptRecall) ||
                                    (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) != 0 ||
                                     TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) > 0)))
                                {
                                    // A row with the other AcceptRecall value that ends inside the
                                    // copied range has its end moved to the copied start. For
                                    // example, copying 10:00–12:00 over 08:00–11:00 trims that row
                                    // to 08:00–10:00, which is 120 minutes.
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

                                // A row that already covers the whole copied range means nothing
                                // new is added for the day. Once set, this flag stays set for the
                                // rest of that day's rows, so later marked rows are kept.
                                if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodStart"]).Hour, ((DateTime)drWorkHour["PeriodStart"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.StartTime.Hours, tmpFirstWorkingHour.StartTime.Minutes, 0)) <= 0)
                                {
                                    if (TimeSpan.Compare(new TimeSpan(((DateTime)drWorkHour["PeriodEnd"]).Hour, ((DateTime)drWorkHour["PeriodEnd"]).Minute, 0), new TimeSpan(tmpFirstWorkingHour.EndTime.Hours, tmpFirstWorkingHour.EndTime.Minutes, 0)) >= 0)
                                    {
                                        copyAgain = true;
                                    }
                                }

                                // Merged rows are deleted because the new row replaces them. For
                                // example, copying 09:00–12:00 over an existing 08:00–10:00 with
                                // the same recall value deletes that row and adds a new
                                // 08:00–12:00 row.
                                if (hourAlreadyMarked && !copyAgain)
                                {
                                    drWorkHour.Delete();
                                }
                            }
                        }
                        if (!copyAgain)
                        {
                            DataRow drCopiedWorkHour = dsWorkingHours.Tables["WorkPeriod"].NewRow();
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
                            // The duration is end minus start in minutes, so 08:00–12:00 gives 720
                            // − 480 = 240.
                            drCopiedWorkHour["Duration"] = periodEnd.ToMinutes - periodStart.ToMinutes;
                            drCopiedWorkHour["AcceptRecall"] = tmpFirstWorkingHour.AcceptRecall;
                            drCopiedWorkHour["Status"] = eWorkingHourStatus.Valid;
                            dsWorkingHours.Tables["WorkPeriod"].Rows.Add(drCopiedWorkHour);
                        }
                    }
                    copyDate = copyDate.AddDays(1);
                }
            }

            // Saving and refreshing the appointments happen even when the list is empty and
            // nothing was copied.
            SaveWorkingHourDynamic(dsWorkingHours, true);
            RefreshAppointments(parentForm);

            return true;
        }
    }
}
