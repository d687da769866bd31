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
        /// Copies the edited working hours into the WorkPeriod table and saves it. It always
        /// returns true, and the save runs even when the list is null.
        /// </summary>
        internal bool SaveWorkingHour(Form parentForm, ArrayList arrWorkingHours, DataSet dsWorkingHours)
        {
            if (arrWorkingHours != null)
            {
                foreach (WorkingHour wh in arrWorkingHours)
                {
                    if (wh != null)
                    {
                        // An entry with a positive ID updates its matching row. If no row matches
                        // that ID, the entry is added as a new row.
                        if (wh.ID > 0)
                        {
                            DataRow[] drWorkingHours = dsWorkingHours.Tables["WorkPeriod"].Select(
                                "WorkPeriodID = " + wh.ID.ToString()
                                );
                            if (drWorkingHours.Length > 0)
                            {
                                DataRow dataRow = drWorkingHours[0];
                                dataRow = ConvertWorkingHourToDataSet(dataRow, wh, dsWorkingHours);
                            }
                            else
                            {
                                DataRow dataRow = dsWorkingHours.Tables["WorkPeriod"].NewRow();
                                dataRow = ConvertWorkingHourToDataSet(dataRow, wh, dsWorkingHours);
                                int whID = (int)dataRow["WorkPeriodID"];
                                dsWorkingHours.Tables["WorkPeriod"].Rows.Add(dataRow);
                            }
                        }
                        else
                        {
                            // A new entry is added only if it has a positive duration. Entries
                            // with zero or negative duration are dropped, and null entries are
                            // skipped.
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
            SaveWorkingHourDynamic(dsWorkingHours, true);
            return true;
        }

        /// <summary>
        /// A date counts as a holiday when it falls on a weekend day the caller flags, or when it
        /// equals an entry in the holiday list.
        /// </summary>
        internal bool IsHoliday(DateTime date, bool saturdayAsHoliday, bool sundayAsHoliday)
        {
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
                foreach (DateTime holiday in Holidays.ArrayHolidayList)
                {
                    // The list entry is compared against the date with its time cut off. An entry
                    // holding any time of day other than midnight never matches.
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
            DateTime dt = startDate;
            // Generation starts on the Monday on or before startDate. A Wednesday start therefore
            // also fills that week's Monday and Tuesday.
            while (dt.DayOfWeek != DayOfWeek.Monday)
            {
                dt = dt.AddDays(-1);
            }

            bool generating = true;
            // The batch row is added before any hour rows. Every generated row copies its
            // SchemaBatchID into Generated_ID.
            DataRow drSchemaBatch = dsWorkPeriod.Tables["SchemaBatch"].NewRow();
            drSchemaBatch["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            drSchemaBatch["Created"] = DateTime.Now;
            dsWorkPeriod.Tables["SchemaBatch"].Rows.Add(drSchemaBatch);

            while (generating)
            {
                // Generation stops once dt reaches endDate, so endDate itself is never filled.
                // Because the comparison includes the time of day, an endDate later than midnight
                // counts its day as reached.
                if (DateTime.Compare(dt, endDate) >= 0)
                {
                    generating = false;
                }

                if (generating && !IsHoliday(dt, true, true))
                {
                    DataRow drHours = dsWorkPeriod.Tables["WorkPeriod"].NewRow();
                    drHours["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                    drHours["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    // A resource ID of 0 leaves Resource_ID unset in the row.
                    if (resourceID != 0)
                    {
                        drHours["Resource_ID"] = resourceID;
                    }
                    drHours["Created"] = DateTime.Now;
                    drHours["Locked"] = 0;
                    drHours["PeriodStart"] = new DateTime(dt.Year, dt.Month, dt.Day, 8, 0, 0);
                    drHours["PeriodEnd"] = new DateTime(dt.Year, dt.Month, dt.Day, 12, 0, 0);
                    drHours["Duration"] = 240;
                    drHours["AcceptRecall"] = true;
                    drHours["Status"] = eWorkingHourStatus.Valid;
                    drHours["Generated_ID"] = drSchemaBatch["SchemaBatchID"];
                    dsWorkPeriod.Tables["WorkPeriod"].Rows.Add(drHours);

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

            SaveWorkingHourDynamic(dsWorkPeriod, true);

            return true;
        }
    }
}
