// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.4.cs; each member with its first error:
//   internal TimeSlots ConvertDataSearchEmptyEmployeeToTimeSlots(DataSet ds)  --  CS1503: Argument 1: cannot convert from 'int' to 'System.DateTime'
//   internal TimeSlots RemoveEmptyEmployeeToTimeSlots(TimeSlots tsEmployee, DateTime periodSta  --  CS1503: Argument 1: cannot convert from 'int' to 'System.DateTime'
//   internal TimeSlots ConvertDataToRecallTimeDesiresTimeSlots(DataSet ds)  --  CS1503: Argument 4: cannot convert from 'int' to 'System.Drawing.Color'
using System;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using OPUS.Global;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using System.Windows.Forms;
using log4net;
using log4net.Repository;
using log4net.Config;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        internal TimeSlots ConvertDataSearchEmptyEmployeeToTimeSlots(DataSet ds)
        {
            // Builds one FreeSlot for each free block of a staff member. Start time and length
            // come from the row's period, and Date keeps the full start date and time.
            TimeSlots resultSS = new TimeSlots();

            // A null DataSet or an empty table gives an empty TimeSlots, not null. The
            // "EmptyBlocksEmployee" table must still exist when the DataSet is not null.
            if (!(ds == null) && ds.Tables["EmptyBlocksEmployee"].Rows.Count != 0)
            {

                // Slot IDs run from 1 in row order and restart at 1 on every call.
                int i = 1;
                foreach (DataRow dr in ds.Tables["EmptyBlocksEmployee"].Rows)
                {
                    FreeSlot fs;

                    DateTime PS = (DateTime)dr["PeriodStart"];
                    DateTime PE = (DateTime)dr["PeriodEnd"];


                    // The period length must be a whole number of minutes. A value such as 30.5
                    // does not parse, and the whole conversion throws.
                    fs = new FreeSlot(PS.Hour, PS.Minute, int.Parse((PE - PS).TotalMinutes.ToString()));
                    fs.Date = PS;

                    fs.RespEmployeeID = (int)dr["Employee_ID"];
                    fs.ID = i;
                    resultSS.Add(fs);
                    i++;
                }
            }
            return resultSS;

        }

        /// <summary>
        /// Cuts the booked span periodStart–periodEnd out of the employee's free slots and returns
        /// the same TimeSlots instance, now changed. Slots that overlap are either shortened in
        /// place or replaced by the free pieces on each side of the span.
        /// </summary>
        internal TimeSlots RemoveEmptyEmployeeToTimeSlots(TimeSlots tsEmployee, DateTime periodStart, DateTime periodEnd, int employeeID)
        {
            ArrayList remove = new ArrayList();
            ArrayList addSS = new ArrayList();

            FreeSlot fs2 = new FreeSlot();

            for (int i = 0; i < tsEmployee.Count; i++)
            {
                fs2 = (FreeSlot)tsEmployee[i];

                // A slot that starts exactly at the booked start is moved forward to the booked
                // end. It is dropped when its end is now before its start or equals the booked
                // end. Otherwise it stays as the remainder, with the same object kept.
                if (DateTime.Compare(fs2.Date, periodStart) == 0)
                {

                    fs2.Date = periodEnd;
                    if (DateTime.Compare(fs2.EndDate, fs2.Date) < 0 || DateTime.Compare(fs2.EndDate, periodEnd) == 0)
                    {
                        fs2.Date = periodEnd;
                        if (!remove.Contains(fs2))
                        {
                            remove.Add(fs2);
                        }
                    }
                    else
                    {
                        fs2.Date = periodEnd;
                    }


                }
                else if (DateTime.Compare(fs2.Date, periodStart) >= 0 || DateTime.Compare(fs2.EndDate, periodStart) >= 0)
                {

                    // Only slots that start before the booked end can overlap. Slots that start at
                    // or after it are left unchanged.
                    if (DateTime.Compare(fs2.Date, periodEnd) < 0)
                    {
                        if (DateTime.Compare(fs2.Date, periodStart) > 0 && DateTime.Compare(fs2.Date, periodEnd) <= 0)
                        {
                            // Left piece: from the slot start up to periodStart. Minutes are
                            // floored, so a fraction of a minute is lost.
                            double tmpDur = Math.Floor((periodStart - fs2.Date).TotalMinutes);
                            FreeSlot fSS = new FreeSlot(fs2.Date.Hour, fs2.Date.Minute, (int)tmpDur);
                            fSS.Date = fs2.Date;
                            fSS.RespEmployeeID = employeeID;
                            // The IDs given here are provisional. They are set again when the
                            // pieces are added below.
                            fSS.ID = tsEmployee.MaxID + 1;
                            addSS.Add(fSS);

                            // Right piece: from periodEnd to the slot end, added only when the
                            // slot runs past the booked span. For example, slot 08:00–12:00 with
                            // booked 09:00–10:00 gives 08:00 for 60 minutes and 10:00 for 120
                            // minutes, and the original slot is removed.
                            if (DateTime.Compare(fs2.EndDate, periodEnd) > 0)
                            {
                                tmpDur = Math.Floor((fs2.EndDate - periodEnd).TotalMinutes);
                                fSS = new FreeSlot(periodEnd.Hour, periodEnd.Minute, (int)tmpDur);
                                fSS.Date = periodEnd;
                                fSS.RespEmployeeID = employeeID;
                                fSS.ID = tsEmployee.MaxID + 1;
                                addSS.Add(fSS);
                            }


                            if (!remove.Contains(fs2))
                            {
                                remove.Add(fs2);
                            }

                        }
                        else if (DateTime.Compare(fs2.Date, periodStart) < 0 && DateTime.Compare(fs2.Date, periodEnd) <= 0)
                        {
                            double tmpDur = Math.Floor((periodStart - fs2.Date).TotalMinutes);
                            FreeSlot fSS = new FreeSlot(fs2.Date.Hour, fs2.Date.Minute, (int)tmpDur);
                            fSS.Date = fs2.Date;
                            fSS.RespEmployeeID = employeeID;
                            fSS.ID = tsEmployee.MaxID + 1;
                            addSS.Add(fSS);

                            if (DateTime.Compare(fs2.EndDate, periodEnd) > 0)
                            {
                                tmpDur = Math.Floor((fs2.EndDate - periodEnd).TotalMinutes);
                                fSS = new FreeSlot(periodEnd.Hour, periodEnd.Minute, (int)tmpDur);
                                fSS.Date = periodEnd;
                                fSS.RespEmployeeID = employeeID;
                                fSS.ID = tsEmployee.MaxID + 1;
                                addSS.Add(fSS);
                            }

                            if (!remove.Contains(fs2))
                            {
                                remove.Add(fs2);
                            }
                        }

                    }
                }

            }

            // Removals and additions happen only after the scan. Changing tsEmployee while
            // indexing it would skip or repeat slots.
            int ii = 0;
            if (remove.Count != 0)
            {
                for (; ii < remove.Count; ii++)
                {
                    tsEmployee.Remove((TimeSlot)remove[ii]);
                }
            }

            ii = 0;
            if (addSS.Count != 0)
            {
                for (; ii < addSS.Count; ii++)
                {

                    ((TimeSlot)addSS[ii]).ID = tsEmployee.MaxID + 1;
                    // The ID is set again just before each add, so MaxID + 1 is worked out from
                    // the list as it stands, including pieces added earlier in this loop.
                    if (!tsEmployee.Contains((TimeSlot)addSS[ii]))
                    {
                        tsEmployee.Add((TimeSlot)addSS[ii]);
                    }
                }
            }


            return tsEmployee;

        }

        /// <summary>
        /// Builds slots from a patient's preferred recall times, one for each row, keyed by
        /// DayIndex. A null DataSet or an empty table gives an empty list.
        /// </summary>
        internal TimeSlots ConvertDataToRecallTimeDesiresTimeSlots(DataSet ds)
        {
            TimeSlots resultSS = new TimeSlots();
            if (!(ds == null) && ds.Tables["RecallTimeDesires"].Rows.Count != 0)
            {

                int i = 1;
                foreach (DataRow dr in ds.Tables["RecallTimeDesires"].Rows)
                {
                    FreeSlot fs;

                    DateTime PS = (DateTime)dr["StartTime"];
                    DateTime PE = (DateTime)dr["EndTime"];

                    // The length uses only the time of day and ignores the date. For example,
                    // 08:30–10:15 gives 615 − 510 = 105 minutes. An end time that is earlier in
                    // the day than the start gives a negative length.
                    fs = new FreeSlot(int.Parse(dr["DayIndex"].ToString()), PS.Hour, PS.Minute, (PE.Hour * 60 + PE.Minute) - (PS.Hour * 60 + PS.Minute));
                    fs.Date = PS;

                    fs.ID = i;
                    resultSS.Add(fs);
                    i++;
                }
            }
            return resultSS;

        }
    }
}
