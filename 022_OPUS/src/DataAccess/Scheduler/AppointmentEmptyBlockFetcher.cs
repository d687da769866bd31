/*
 * Loads the data needed to search for free booking time for a set of employees and, optionally,
 * resources within a date window. Both search overloads end in the string-list overload. It
 * filters the id lists to numeric entries and writes them into the IN clauses of a four-statement
 * SQL batch. It then fetches the batch with no parameters and names the result sets through a
 * mapping list whose order must match the order of the SELECTs. After the fetch it adds a key and
 * a Preblock-to-category relation to the returned DataSet. SetSelectParams and SetTableMapArray
 * are separate virtual hooks that prepare named parameters and a four-table mapping with other
 * table names.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Data.Common;
using OPUS.General;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
  public class AppointmentEmptyBlockFetcher : OPUSFetcher
  {
    public AppointmentEmptyBlockFetcher() { }

    protected virtual void SetSelectParams(DateTime searchFromDate, DateTime searchToDate, string employeeID, string resourceID, byte checkEmployeeID, byte checkResourceID, int minimumMinutes, int maxRecEachDay, byte acceptRecall)
    {
      selectParamsArrList = new ArrayList();
      selectParamsArrList.Add(new SqlParameter("@StartDate", searchFromDate));
      if (searchToDate == DateTime.MinValue)
        selectParamsArrList.Add(new SqlParameter("@EndDate", searchFromDate.AddYears(3)));
      else
        selectParamsArrList.Add(new SqlParameter("@EndDate", searchToDate));
      selectParamsArrList.Add(new SqlParameter("@Employee_ID", employeeID));
      selectParamsArrList.Add(new SqlParameter("@Resource_ID", resourceID));
      // The two check flags are passed as bytes, unchanged, next to the ids they refer to.
      selectParamsArrList.Add(new SqlParameter("@_employeeID", checkEmployeeID));
      selectParamsArrList.Add(new SqlParameter("@_resourceID", checkResourceID));
      selectParamsArrList.Add(new SqlParameter("@MinimumMinutes", minimumMinutes));
      selectParamsArrList.Add(new SqlParameter("@MaxRecEachDay", maxRecEachDay));
      selectParamsArrList.Add(new SqlParameter("@AcceptRecall", acceptRecall));
    }

    protected virtual void SetTableMapArray()
    {
			tableMapArray = new System.Collections.ArrayList();

      // The first result set is named "Table". Each later name uses Count before its own Add,
      // giving Table1, Table2 and Table3 in turn. Inserting an entry shifts the names of all the
      // entries after it.
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "EmptyBlocks"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "EmptyBlocksEmployee"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Preblock"));
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "BlockedRecallDates"));			
    }

		/// <summary>
		/// Turns the single employee and resource ids into one-element id lists and widens
		/// excludeBookingID to long, so both overloads run the same query.
		/// </summary>
		public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, int excludeBookingID, int EmployeeID, int ResourceID)
		{
      return this.GetDataForSearchFreeBooking(from, to, excludeBookingID, EmployeeID.ToString(), ResourceID.ToString());
		}

    // keeps only the numeric ids of a comma separated id list
    private static string SanitizeIdList(string ids)
    {
      if (string.IsNullOrEmpty(ids))
        return ids;

      ArrayList validIds = new ArrayList();
      foreach (string part in ids.Split(','))
      {
        long id;
        if (long.TryParse(part.Trim(), out id))
          validIds.Add(id.ToString());
      }
      return string.Join(",", (string[])validIds.ToArray(typeof(string)));
    }

    public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, long excludeBookingID, string EmployeeIDs, string ResourceIDs)
    {
      EmployeeIDs = SanitizeIdList(EmployeeIDs);
      // A null resource list becomes "", so the later resource branches only need to compare
      // against "".
      ResourceIDs = SanitizeIdList(ResourceIDs) ?? "";

      // The tables read after GetData below are looked up in this fresh DataSet.
      DataSetToUse = new DataSet();

      //Includes booking periods and WorkPeriod for the searched employees and resources. 
      //Could have been selected together with Booking, but it is used separate to set the relations
      //(have the same columnnames in both tables).
      //Also includes prebblocks, but these can not be joined automatically.

			this.SelectString = "";

      this.SelectString += "DECLARE @FROMDATE smalldatetime\n";
      this.SelectString += "DECLARE @TOMDATE smalldatetime\n";
      this.SelectString += "DECLARE @REFDATE smalldatetime\n";

      // @REFDATE is midnight of the search start day, while @FROMDATE and @TOMDATE keep the full
      // times of from and to.
      this.SelectString += "set @REFDATE = '" + DBFunctions.SQLDate(new DateTime(from.Year, from.Month, from.Day)) + "'\n";
      this.SelectString += "set @FROMDATE = '" + DBFunctions.SQLDate(from) + "'\n";
      this.SelectString += "set @TOMDATE = '" + DBFunctions.SQLDate(to) + "' \n";

      // booking periods
      this.SelectString += "SELECT P.*, B.*, null AS Journal, null AS BookingHistoryType, BC.DemandCustomer, BC.IsBusy, BC.IsAvailable, BC.ValidFor \n";
      // The same check is repeated at every point that depends on it. A search starting earlier
      // than now reads Period and Booking and adds the @REFDATE filter; otherwise it reads
      // PeriodFromToday and BookingFromToday without that filter.
      if (from.Ticks < DateTime.Now.Ticks)
        this.SelectString += "FROM Period AS P LEFT JOIN Booking AS B ON B.BookingID = P.Booking_ID \n";
      else
        this.SelectString += "FROM PeriodFromToday AS P LEFT JOIN BookingFromToday AS B ON B.BookingID = P.Booking_ID \n";
      this.SelectString += "LEFT JOIN BookingCategory AS BC ON BC.bookingcategoryGUID = B.bookingcategory_GUID \n";
      // Only bookings with Status 1 and Busy 1 count, and the booking with excludeBookingID is
      // never returned as an overlap.
      this.SelectString += "WHERE B.Status = 1 AND B.Busy = 1 AND B.BookingID <> " + excludeBookingID.ToString() + "\n";
      // A period overlaps the window if it starts inside it, ends inside it, or covers all of it.
      this.SelectString += "AND (PeriodStart Between @FROMDATE and @TOMDATE \n"; 
      this.SelectString += "OR PeriodEnd Between @FROMDATE and @TOMDATE \n";
      this.SelectString += "OR (PeriodStart <= @FROMDATE AND PeriodEnd >= @TOMDATE)) \n";
      this.SelectString += "AND Employee_ID IN (" + EmployeeIDs + ")  \n";
      if (from.Ticks < DateTime.Now.Ticks)
      {
        // Drops bookings and periods that begin before the start day of the search.
        this.SelectString += "AND B.[Start] >= @REFDATE \n";
        this.SelectString += "AND P.PeriodStart >= @REFDATE \n";
      }
      this.SelectString += "\n";

      if (ResourceIDs != "")
      {
        // Appends the resource-matched bookings to the same statement, so together they still form
        // a single first result set, mapped to Booking.
        this.SelectString += "UNION \n"; // UNION fix a distinct
        this.SelectString += "SELECT P.*, B.*, null AS Journal, null AS BookingHistoryType, BC.DemandCustomer, BC.IsBusy, BC.IsAvailable, BC.ValidFor \n";
        if (from.Ticks < DateTime.Now.Ticks)
          this.SelectString += "FROM Period AS P LEFT JOIN Booking AS B ON B.BookingID = P.Booking_ID \n";
        else
          this.SelectString += "FROM PeriodFromToday AS P LEFT JOIN BookingFromToday AS B ON B.BookingID = P.Booking_ID \n";
        this.SelectString += "LEFT JOIN BookingCategory AS BC ON BC.bookingcategoryGUID = B.bookingcategory_GUID \n";
        this.SelectString += "WHERE B.Status = 1 AND B.Busy = 1 AND B.BookingID <> " + excludeBookingID.ToString() + "\n";
        this.SelectString += "AND (PeriodStart Between @FROMDATE and @TOMDATE \n";
        this.SelectString += "OR PeriodEnd Between @FROMDATE and @TOMDATE \n";
        this.SelectString += "OR (PeriodStart <= @FROMDATE AND PeriodEnd >= @TOMDATE)) \n";
        this.SelectString += "AND B.Resource_ID IN (" + ResourceIDs + ") \n";
        if (from.Ticks < DateTime.Now.Ticks)
        {          
          this.SelectString += "AND B.[Start] >= @REFDATE \n";
          this.SelectString += "AND P.PeriodStart >= @REFDATE \n";
        }
        this.SelectString += "\n";
      }

      // workday periods
      this.SelectString += "SELECT * \n";
      this.SelectString += "FROM WorkPeriod \n";
      this.SelectString += "WHERE Status = 1 \n";
      this.SelectString += "AND (PeriodStart Between @FROMDATE and @TOMDATE \n"; 
      this.SelectString += "OR PeriodEnd Between @FROMDATE and @TOMDATE \n"; 
      this.SelectString += "OR (PeriodStart <= @FROMDATE AND PeriodEnd >= @TOMDATE)) \n";
      this.SelectString += "AND (Employee_ID IN (" + EmployeeIDs + ")) \n";
      if (ResourceIDs != "")
        this.SelectString += " AND (Resource_ID IN (" + ResourceIDs + ")) \n";
      this.SelectString += "\n";

      // preblocks
      this.SelectString += "SELECT *  \n";
      this.SelectString += "FROM Preblock \n";
      this.SelectString += "WHERE Deleted_ID IS NULL AND (Start Between @FROMDATE and @TOMDATE \n"; 
      this.SelectString += "OR [End] Between @FROMDATE and @TOMDATE \n";
      this.SelectString += "OR (Start <= @FROMDATE AND [End] >= @TOMDATE)) \n";
      // A preblock is kept if either its employee or its resource is in the lists. The parenthesis
      // opened here is closed after the optional resource test.
      this.SelectString += "AND (Employee_ID IN (" + EmployeeIDs + ") \n"; 
      if (ResourceIDs != "")
        this.SelectString += " OR Resource_ID IN (" + ResourceIDs + ") ";
      this.SelectString += " ) ";
      this.SelectString += "\n";
      
      // preblock categories
      this.SelectString += "SELECT *  \n";
      this.SelectString += "FROM lnkPreblockBookingCategory \n";
      this.SelectString += " INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID  \n";
      this.SelectString += "WHERE Deleted_ID IS NULL AND (Start Between @FROMDATE and @TOMDATE \n"; 
      this.SelectString += "OR [End] Between @FROMDATE and @TOMDATE \n";
      this.SelectString += "OR (Start <= @FROMDATE AND [End] >= @TOMDATE)) \n";
      this.SelectString += "AND (Employee_ID IN (" + EmployeeIDs + ") \n"; 
      if (ResourceIDs != "")
        this.SelectString += " OR Resource_ID IN (" + ResourceIDs + ") ";
      this.SelectString += " ) ";

      // Every value is already written into the SQL text, so the command carries no parameters.
      this.selectParamsArrList = new ArrayList();

      // The order must follow the SELECTs: Booking, WorkPeriod, Preblock,
      // lnkPreblockBookingCategory. The batch has four result sets whether or not resources were
      // given.
      tableMapArray = new System.Collections.ArrayList();
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "WorkPeriod"));
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Preblock"));
      tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkPreblockBookingCategory"));

      this.UpdRowSource = UpdateRowSource.Both;
      this.CmdType = CommandType.Text;

      this.GetData();

      // The link table is keyed on the pair of preblock and booking category.
      string[] primaryKey = new string[2];
      primaryKey[0] = "Preblock_ID";
      primaryKey[1] = "BookingCategory_GUID";
      SetPrimaryKeyConstraint(DataSetToUse, "lnkPreblockBookingCategory", primaryKey);
      SetForeignKeyConstraint(DataSetToUse, "Preblock", "lnkPreblockBookingCategory", "PreblockID", "Preblock_ID");
      // The relation named lnkPreblockBookingCategory lets callers reach a preblock's category
      // rows from its Preblock row through the PreblockID column.
      DataSetToUse.Tables["Preblock"].ChildRelations.Add("lnkPreblockBookingCategory", DataSetToUse.Tables["Preblock"].Columns["PreblockID"], DataSetToUse.Tables["lnkPreblockBookingCategory"].Columns["Preblock_ID"]);

      return DataSetToUse;
    }

  } // class end
} // namespace end
