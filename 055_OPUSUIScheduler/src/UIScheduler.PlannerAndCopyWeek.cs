/*
 * Builds the scheduler's resource list for the current planner, applies booking-category settings
 * to a booking, searches several employees for a free appointment block, copies a week of time
 * slots to later weeks, and opens a patient from a booking. Planner_Changed rebuilds the shared
 * resources collection and the ResourcePrimaryOwnerByID map. CopyWeek queues new working-hour,
 * preblock and booking rows in the datasets held by the passed UIScheduler. It then asks the web
 * service to delete existing data in the target weeks, and only after that saves the queued rows
 * and refreshes the view. SearchFreeBlock runs one search per employee and shows the best hit.
 * SourceOpusWeek gives CopyWeek a week number that is counted from 1 January 1990.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
  public partial class UIScheduler : BaseUI
  {    
    //
    // Methods
    //
    #region Methods



    /// <summary>
    /// Foelgende resourcer skal med
    /// 1. Cellens egne resurser - alle
    /// 2. Partytype fra Planner
    /// </summary>
    internal void Planner_Changed()
    {
      // Drops the cached resource list dataset and starts a fresh Resources collection, so each
      // call rebuilds the set from scratch instead of adding to the previous planner's resources.
      _dsResourceList = null;

      resources = new Resources();

      // Opprette en "fake" resource som skal vaere personlig resource.
      Resource r = new Resource(0, "Personal", OpusGlobal.Instance().ActiveEmployee.FirstName, OpusGlobal.Instance().ActiveEmployee.FirstName, "The active employees personal resource");
      // Marking this entry Virtual keeps it out of the ID duplicate checks below, which only
      // compare against non-virtual resources, so its ID of 0 never blocks a real resource.
      r.Virtual = true;
      r.OwnerID = OpusGlobal.Instance().ActiveEmployee.ActorID;
      resources.Add(r.Name, r);

      if (dsPlanner != null)
      {
        // Only the first row with a matching PlannerID is used. If dsPlanner is null, only the
        // personal resource is kept and the owner map below is still rebuilt.
        DataRow[] rows = dsPlanner.Planner.Select("PlannerID = " + plannerID.ToString());

        if (rows.Length > 0)
        {
          drPlanner = (PlannerDS.PlannerRow)rows[0];
        }
        else
        {
          drPlanner = null;
        }

        if (drPlanner != null)
        {
          // Each resource linked to the planner is added unless a non-virtual resource with the
          // same ID is already present.
          PlannerDS.lnkPlannerResourceRow[] drRows = drPlanner.GetlnkPlannerResourceRows();
          if (drRows != null)
          {
            foreach (PlannerDS.lnkPlannerResourceRow drLink in drRows)
            {
              bool exists = false;

              if (resources != null)
              {
                foreach (Resource exRes in resources.AllValues)
                {
                  if (!exRes.Virtual && exRes.ID == drLink.Resource_ID)
                  {
                    exists = true;
                  }
                }
              }

              if (!exists)
              {
                string desc = "";

                if (!drLink.IsDescriptionNull())
                {
                  desc = drLink.Description.ToString();
                }

                r = new Resource(
                  drLink.Resource_ID,
                  drLink.ResourceName.ToString(),
                  drLink.ResourceName.ToString(),
                  drLink.ResourceName.ToString(),
                  desc
                );
                resources.Add(r.Name, r);
              }
            }
          }

          // Legger til den aktive brukerens egen resource?
          DataSet dsResEmp = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);

          // ShowEmployeeResource is read as bit flags. If bit 1 or bit 2 is set, one extra source
          // is added, and bit 1 wins: a value of 3 uses the employee's resources, and 2 uses the
          // business's. Bit 4 is handled separately below.
          if ((drPlanner.ShowEmployeeResource & 3) > 0)
          {
            DataSet dsEmpBusRes;

            if ((drPlanner.ShowEmployeeResource & 1) > 0)
            {
              dsEmpBusRes = dsResEmp;
            }
            else
            {
              dsEmpBusRes = OpusGlobal.Instance().SchedulerWebService.GetBusinessResourceByBusinessID(OpusGlobal.Instance().ActiveBusiness.ActorID);
            }

            if (dsEmpBusRes != null)
            {
              // Both possible sources are read through their lnkEmployeeResource table, with
              // Resource_ID, ResourceName, ResourceType and ResourceTypeID columns.
              foreach (DataRow empBusResRow in dsEmpBusRes.Tables["lnkEmployeeResource"].Rows)
              {
                bool exists = false;

                if (resources != null)
                {
                  foreach (Resource emRes in resources.AllValues)
                  {
                    if (!emRes.Virtual && emRes.ID == (int)empBusResRow["Resource_ID"])
                    {
                      exists = true;
                    }
                  }
                }

                if (!exists)
                {
                  string desc = "";
                  if (empBusResRow["Description"] != DBNull.Value)
                  {
                    desc = empBusResRow["Description"].ToString();
                  }
                  r = new Resource((int)empBusResRow["Resource_ID"], empBusResRow["ResourceName"].ToString(), empBusResRow["ResourceName"].ToString(), empBusResRow["ResourceName"].ToString(), desc);
                  r.ResourceType = int.Parse(empBusResRow["ResourceType"].ToString());
                  // ResourceTypeID is read only for resource types above 1; for types 0 and 1 it
                  // keeps whatever the Resource constructor set.
                  if (r.ResourceType > 1)
                  {
                    r.ResourceTypeID = int.Parse(empBusResRow["ResourceTypeID"].ToString());
                  }

                  resources.Add(r.Name, r);
                }
              }
            }
          }

          // Bit 4 adds the business's own resources. This table names its key column ResourceID,
          // not Resource_ID, and every entry added here gets ResourceType 2.
          if ((drPlanner.ShowEmployeeResource & 4) > 0)
          {
            DataSet dsBusRes = OpusGlobal.Instance().SchedulerWebService.GetBusinessResourceByBusinessID(OpusGlobal.Instance().ActiveBusiness.ActorID);
            if (dsBusRes != null)
            {
              foreach (DataRow row in dsBusRes.Tables["BusinessResources"].Rows)
              {
                bool needsAdd = true;

                // This duplicate check does not skip virtual entries, so a business resource with
                // ID 0 matches the personal resource and is not added.
                foreach (Resource res in resources.AllValues)
                {
                  if (int.Parse(row["ResourceID"].ToString()) == res.ID)
                  {
                    needsAdd = false;
                  }
                }

                if (needsAdd)
                {
                  string desc = "";
                  if (row["Description"] != DBNull.Value)
                  {
                    desc = row["Description"].ToString();
                  }
                  r = new Resource((int)row["ResourceID"], row["ResourceName"].ToString(), row["ResourceName"].ToString(), row["ResourceName"].ToString(), desc);
                  r.ResourceType = 2;
                  r.ResourceTypeID = int.Parse(row["ResourceTypeID"].ToString());
                  resources.Add(r.Name, r);
                }
              }
            }
          }

          // Runs after all resources are added, so it can mark any of them, whichever source added
          // it, as belonging to the active employee.
          foreach (DataRow row in dsResEmp.Tables["lnkEmployeeResource"].Rows)
          {
            foreach (Resource res in resources.AllValues)
            {
              if (!res.Virtual && res.ID == (int)row["Resource_ID"])
              {
                // Vi må sette eieren til aktiv employee fordi det kan fort være at aktiv employee ikke jobber ved den Cellens resource.
                res.OwnerID = OpusGlobal.Instance().ActiveEmployee.ActorID;

                res.ActiveEmployeeWorksAtResource = true;
              }
            }
          }
        }
      }

      //Look for owner of resources
      DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceList();
      // Rebuilt on every call, even when there is no planner dataset. If the list names a resource
      // more than once, the last row wins. A null dataset or a missing table leaves the map empty.
      ResourcePrimaryOwnerByID = new Dictionary<int, int>();
      if (ds?.Tables["EmployeeResourceList"] != null)
      {
        foreach (DataRow row in ds.Tables["EmployeeResourceList"].Rows)
        {
          ResourcePrimaryOwnerByID[(int)row["Resource_ID"]] = (int)row["Employee_ID"];
        }
      }
    }

    /// <summary>
    /// Returns true only when the GUID is non-empty and a matching BookingCategory row is found. A
    /// non-empty GUID is stored on the booking even when no row matches. An empty GUID leaves the
    /// booking untouched and returns false.
    /// </summary>
    private bool SetBookingCatergoryOnBooking(string _bookingCategoryGUID, ref Booking booking)
    {
      var defaultColor = this.defaultColour;

      if (_bookingCategoryGUID != "")
      {
        booking.BookingCategoryGUID = _bookingCategoryGUID;

        // The GUID is placed inside quotes in a DataTable filter expression, and only the first
        // matching row is used.
        DataRow[] rows = dsBookingCategory.Tables["BookingCategory"].Select($"BookingCategoryGUID = '{_bookingCategoryGUID}'");
        if (rows.Length > 0)
        {
          var dataRow = rows[0];
          if (dataRow["Colour"] != DBNull.Value)
          {
            // Colour is stored as a packed ARGB integer. A null colour falls back to the
            // scheduler's default colour.
            booking.Colour = Color.FromArgb((int)dataRow["Colour"]);
          }
          else
          {
            booking.Colour = defaultColor;
          }
          // Null IsAvailable, DemandCustomer and ValidFor columns leave the booking's current
          // values unchanged rather than resetting them.
          if (dataRow["IsAvailable"] != DBNull.Value) { booking.IsAvailable = (bool)dataRow["IsAvailable"]; }
          if (dataRow["DemandCustomer"] != DBNull.Value) { booking.DemandCustomer = (bool)dataRow["DemandCustomer"]; }
          if (dataRow["ValidFor"] != DBNull.Value) { booking.ValidFor = Convert.ToInt16(dataRow["ValidFor"]); }
          return true;
        }
      }
      return false;
    }

    /// <summary>
    /// Runs SearchFreeBlockOneEmployee once per comma-separated employee and keeps the hit nearest
    /// to the search start: the earliest date when searchForward is non-zero, otherwise the latest.
    /// Returns that booking, or null when no employee has a free block.
    /// </summary>
    internal Booking SearchFreeBlock(Form parentForm, byte searchForward, DateTime startSearch, DateTime endSearch, int duration, string employees, string searchResources, int loopCounter, bool recall, string pride, DataSet ds, bool silent, string businesses, string _recallGUID = "", string _bookingCategoryGUID = "", bool recallOtherEmployee = false)
    {

      // Entries are trimmed before each search, so "3, 7" searches employees "3" and "7". The full
      // employees string is still passed on to each search.
      string[] empList = employees.Split(char.Parse(","));
      List<Booking> blocks = new List<Booking>();

      // Loop employess
      for (int i = 0; i < empList.Length; i++)
      {
        // Search forward
        blocks.Add(SearchFreeBlockOneEmployee(parentForm, searchForward, startSearch, endSearch, duration, empList[i].Trim(), employees, searchResources, loopCounter, recall, pride, ds, silent, businesses, _recallGUID, _bookingCategoryGUID, recallOtherEmployee));
      }

      // Example: searching forward, with hits on the 10th and the 8th and a null for a third
      // employee, the null is skipped and the 8th is kept.
      Booking closestBooking = null;

      // Find the booking that is closest to the start date
      foreach (Booking block in blocks)
      {
        if (block != null)
        {
          if (closestBooking != null)
          {
            if (searchForward != 0)
            {
              // The comparison is strict, so on equal dates the hit from the employee listed first
              // is kept.
              if (block.Date < closestBooking.Date)
              {
                closestBooking = block;
              }
            }
            else
            {
              if (block.Date > closestBooking.Date)
              {
                closestBooking = block;
              }
            }
          }
          else
          {
            closestBooking = block;
          }
        }
      }

      // The found block is shown through FreeAppmtBlockIsSearched with the original employee and
      // resource strings, empty time slots and the recall flag.
      if (closestBooking != null)
      {
        //---------------------------
        // Show found free block
        //---------------------------
        FreeAppmtBlockIsSearched(parentForm, new OpusSearchBookingEventArgs(closestBooking, searchForward, duration, employees, searchResources, "", 0, loopCounter, false, 0, new TimeSlots(), recall, businesses));
      }
      else
      {
        // With silent set, a failed search only returns null and shows no message.
        if (!silent)
        {
          UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgFindMatch);
        }
      }

      return closestBooking;
    }

    #endregion

    /// <summary>
    /// A WorkingHour carries its own OpusWeek. Other slots get the number of whole weeks since
    /// Monday 1 January 1990. Example: a date 15 days after that start gives 15 / 7 = 2.
    /// </summary>
    private static int SourceOpusWeek(TimeSlot slot)
    {
      if (slot is WorkingHour)
      {
        return ((WorkingHour)slot).OpusWeek;
      }
      return (int)slot.Date.Subtract(new DateTime(1990, 1, 1)).TotalDays / 7;
    }

    /// <summary>
    /// Copies the given slots into every recurWeek-th week, starting from the week of startDate. It
    /// stops at endDate or after a set number of occurrences, and it skips the source week. Target
    /// weeks are then deleted on the server before the queued rows are saved, and the method
    /// returns true.
    /// </summary>
    internal bool CopyWeek(Form parentForm, UIScheduler _objUI, ArrayList timeSlotsToCopy, bool endByDate, DateTime startDate, DateTime endDate, int occurrences, int recurWeek, bool allBusiness)
    {
      OpusGlobal opus = OpusGlobal.Instance();

      int i = 0;
      bool finished = false;
      bool copyAll = false;

      int currentBusinessID = opus.ActiveBusiness.ActorID;
      bool repeateOnAllBusinesses = allBusiness;
      string currentOrganizationName = opus.ActiveBusiness.CompanyName;
      int currentEmployeeID = opus.ActiveEmployee.ActorID;
      // The employee's scheduled businesses decide whether the all-businesses question is worth
      // asking. Their names are joined with a trailing ", " for the message.
      var ds = opus.MainWebService.GetScheduledBusinesses(currentEmployeeID);

      int scheduledBusinessesCount = ds.Tables["Business"].Rows.Count;
      var allBusinessNames = "";

      for (var i2 = 0; i2 < ds.Tables["Business"].Rows.Count; i2++)
      {
        allBusinessNames += ds.Tables["Business"].Rows[i2]["CompanyName"].ToString();
        allBusinessNames += ", ";
      }

      // The question is shown only when the employee has more than one business and allBusiness is
      // set. The default button is the second one. copyAll becomes true only on an explicit Yes.
      if (scheduledBusinessesCount > 1 && repeateOnAllBusinesses && UserMessage.ShowQuestion(Properties.Resources.schedulerRepeateAllBusinesses1 + "\n(" + allBusinessNames + ")\n\n" + Properties.Resources.schedulerRepeateAllBusinessesYes + "\n" + Properties.Resources.schedulerRepeateAllBusinessesNo + currentOrganizationName, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
      {
        copyAll = true;
      }

      // Finds the index of the first WorkingHour in the list. Its OpusWeek becomes the source week
      // of the batch and the week that is never overwritten. With an empty list, i is set to -1
      // and nothing is copied. A non-empty list with no WorkingHour uses the first entry, whose
      // source week is the week number of its date.
      while (!finished)
      {
        if (timeSlotsToCopy.Count > 0)
        {
          if (timeSlotsToCopy[i] is WorkingHour)
          {
            finished = true;
          }
          else if (i + 1 < timeSlotsToCopy.Count)
          {
            i++;
          }
          else
          {
            finished = true;
            i = 0;
          }
        }
        else
        {
          finished = true;
          i = -1;
        }
      }

      if (timeSlotsToCopy.Count != 0)
      {
        // Steps back to the Monday of startDate's week. Example: a Thursday start moves back three
        // days. Every copy is then placed relative to that Monday.
        DateTime startTime = startDate;
        while (startTime.DayOfWeek != DayOfWeek.Monday)
        {
          startTime = startTime.AddDays(-1); //Foerst gå til mandagen i uka
        }
        DateTime currentDate = startTime;
        bool notFinished = true;

        int currentOccurrences = 0;
        // One SchemaBatch row records this copy run and the source week. Each copied working hour
        // later points to it through Generated_ID.
        DataRow dr = _objUI._dsWorkPeriod.Tables["SchemaBatch"].NewRow(); //Lagre i sporing av lagret periode
        dr["User_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
        dr["Created"] = DateTime.Now;
        dr["OriginalOpusWeek"] = SourceOpusWeek((TimeSlot)timeSlotsToCopy[i]);
        _objUI._dsWorkPeriod.Tables["SchemaBatch"].Rows.Add(dr);

        while (notFinished)
        {
          if (endByDate)
          {
            //If endDate is earlier than currentDate - finished
            if (DateTime.Compare(startTime.AddDays(((int)startDate.DayOfWeek + 6) % 7), endDate) > 0)
            {
              notFinished = false;
            }
          }
          else
          {
            //If there is no more occurrences
            if (currentOccurrences >= occurrences)
            {
              notFinished = false;
            }
          }
          if (notFinished)
          { //Time to copy the week again if not blocked out.
            TimeSpan weekTest = (startTime.Subtract(new DateTime(1990, 1, 1)));
            int currentWeek = (int)weekTest.TotalDays / 7;
            // The source week is never written to, and the occurrence counter below sits inside
            // this check, so skipping the source week does not use up an occurrence.
            if (currentWeek != SourceOpusWeek((TimeSlot)timeSlotsToCopy[i]))
            {
              foreach (TimeSlot rim in timeSlotsToCopy)
              {
                if (startTime.DayOfWeek == rim.Date.DayOfWeek)
                {
                  //It is already correct
                  currentDate = startTime;
                }
                else
                {
                  currentDate = startTime;
                  // Walks forward from Monday to the slot's weekday. Example: a Friday slot lands
                  // on Monday plus four days within the target week.
                  while (currentDate.DayOfWeek != rim.Date.DayOfWeek)
                  {
                    currentDate = currentDate.AddDays(1);
                  }
                }

                // Slots are copied when every business is being copied, when they belong to the
                // active business, or when they have no business (ID 0).
                if (copyAll || rim.BusinessID == currentBusinessID || rim.BusinessID == 0)
                {
                  if (rim is WorkingHour)
                  {
                    WorkingHour workingHour = (WorkingHour)rim;
                    // Holidays are skipped for working hours, preblocks and bookings alike, so
                    // those days get no copy.
                    if (!IsHoliday(currentDate, false, false))
                    {
                      DataRow drwh = _objUI._dsWorkPeriod.Tables["WorkPeriod"].NewRow();
                      drwh["Employee_ID"] = workingHour.RespEmployeeID;

                      // A business or resource ID of 0 leaves the column at its default instead of
                      // storing 0.
                      if (workingHour.BusinessID != 0)
                      {
                        drwh["Business_ID"] = workingHour.BusinessID;
                      }
                      if (workingHour.Resource.ID != 0)
                      {
                        drwh["Resource_ID"] = workingHour.Resource.ID;
                      }
                      drwh["Created"] = DateTime.Now;
                      drwh["Locked"] = workingHour.Locked;
                      drwh["PeriodStart"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, workingHour.StartHour, workingHour.StartMinute, 0);

                      // An end hour of 24 is stored as 23:59:59 of the same day, because a
                      // DateTime hour must be between 0 and 23.
                      if (workingHour.EndHour == 24)
                      {
                        drwh["PeriodEnd"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 23, 59, 59);
                      }
                      else
                      {
                        drwh["PeriodEnd"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, workingHour.EndHour, workingHour.EndMinute, 0);
                      }
                      drwh["Duration"] = workingHour.Duration;
                      drwh["AcceptRecall"] = workingHour.AcceptRecall;
                      // Copied working hours are always set to Active, whatever the status of the
                      // source.
                      drwh["Status"] = eWorkingHourStatus.Active;
                      drwh["Generated_ID"] = dr["SchemaBatchID"];
                      _objUI._dsWorkPeriod.Tables["WorkPeriod"].Rows.Add(drwh);
                    }

                  }
                  else if (rim is PreBlock)
                  {
                    PreBlock preblock = (PreBlock)rim;

                    if (!IsHoliday(currentDate, false, false))
                    {
                      // Starts with the first PreBlock row and switches to the one whose ID
                      // matches the source preblock. That row supplies the child link rows copied
                      // below.
                      DataRow drp = _objUI._dsPreblock.Tables["PreBlock"].Rows[0];
                      foreach (DataRow ppdr in _objUI._dsPreblock.Tables["PreBlock"].Rows)
                      {
                        if (ppdr["PreBlockID"].ToString() == preblock.ID.ToString())
                        {
                          drp = ppdr;
                        }
                      }

                      DataRow drpr = _objUI._dsPreblock.Tables["PreBlock"].NewRow();

                      if (preblock.RespEmployeeID != 0)
                      {
                        drpr["Employee_ID"] = preblock.RespEmployeeID;
                      }
                      drpr["Business_ID"] = preblock.BusinessID;
                      if (preblock.Resource.ID != 0)
                      {
                        drpr["Resource_ID"] = preblock.Resource.ID;
                      }
                      drpr["RegByUser_ID"] = opus.ActiveUser.UserID;
                      drpr["RegDate"] = DateTime.Now;
                      drpr["Start"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, preblock.StartHour, preblock.StartMinute, 0);

                      if (preblock.EndHour == 24)
                      {
                        drpr["End"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 23, 59, 59);
                      }
                      else
                      {
                        drpr["End"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, preblock.EndHour, preblock.EndMinute, 0);
                      }

                      drpr["Duration"] = preblock.Duration;
                      drpr["Name"] = preblock.Caption;
                      drpr["Description"] = preblock.Description;
                      drpr["ValidFor"] = preblock.ValidFor;
                      drpr["PreBlockType"] = preblock.PreBlockType;

                      drpr["Expires"] = preblock.Expires;
                      drpr["AmountEachHour"] = preblock.AmountEachHour;
                      drpr["UseAccumulatedAmount"] = preblock.UseAccumulatedAmount;
                      drpr["IsBlocking"] = preblock.IsBlocking;
                      drpr["PatientHealthGroup"] = preblock.PatientHealthGroup;
                      drpr["PatientHealthGroupNone"] = preblock.PatientHealthGroupNone;
                      drpr["Colour"] = preblock.Colour.ToArgb();
                      drpr["CreatedInWorkScheduleMode"] = preblock.CreatedInWorkScheduleMode;
                      // Each copy starts with Expired set to 0 and keeps its parent preblock ID
                      // from the source.
                      drpr["Expired"] = 0;
                      drpr["Parent_PreblockID"] = preblock.Parent_PreblockID;
                      drpr["AllowAllReschedule"] = preblock.AllowAllReschedule;

                      _objUI._dsPreblock.Tables["PreBlock"].Rows.Add(drpr);

                      // The child link rows are read from the source row but point at the new
                      // row's PreBlockID, which is read after that row has been added to the
                      // table.
                      DataRow[] children = drp.GetChildRows("lnkPreblockItemCodeGroup");

                      for (int t = 0; t < children.Length; t++)
                      {
                        DataRow drlip = _objUI._dsPreblock.Tables["lnkPreblockItemCodeGroup"].NewRow();
                        drlip["PreBlock_ID"] = drpr["PreBlockID"];
                        drlip["ItemCodeGroup_ID"] = children[t]["ItemCodeGroup_ID"];
                        drlip["AllowItem"] = children[t]["AllowItem"];
                        _objUI._dsPreblock.Tables["lnkPreblockItemCodeGroup"].Rows.Add(drlip);
                      }

                      children = drp.GetChildRows("lnkPreblockBookingCategory");

                      for (int t = 0; t < children.Length; t++)
                      {
                        DataRow drbc = _objUI._dsPreblock.Tables["lnkPreblockBookingCategory"].NewRow();
                        drbc["PreBlock_ID"] = drpr["PreBlockID"];
                        drbc["BookingCategory_GUID"] = children[t]["BookingCategory_GUID"];
                        drbc["AllowItem"] = children[t]["AllowItem"];
                        _objUI._dsPreblock.Tables["lnkPreblockBookingCategory"].Rows.Add(drbc);
                      }
                    }
                  }
                  else if (rim is Booking)
                  {
                    Booking booking = (Booking)rim;
                    // Absent and Denied bookings are not copied.
                    if (!IsHoliday(currentDate, false, false) && booking.Status != eBookingStatus.Absent && booking.Status != eBookingStatus.Denied)
                    {
                      object sbrID;
                      DataRow dra = _objUI._dsSchedulerBooking.Tables["Booking"].NewRow();
                      // Keeps the value that NewRow placed in BookingID, so the period rows added
                      // below can point at this booking.
                      sbrID = dra["BookingID"];
                      dra["RespEmployee_ID"] = booking.RespEmployeeID;
                      if (booking.Resource.ID != 0)
                      {
                        dra["Resource_ID"] = booking.Resource.ID;
                      }
                      dra["RegByUser_ID"] = opus.ActiveUser.UserID;
                      dra["RegDate"] = DateTime.Now;
                      dra["RevDate"] = DateTime.Now;
                      dra["Start"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, booking.StartHour, booking.StartMinute, 0);
                      if (booking.EndHour == 24)
                      {
                        dra["End"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 23, 59, 59);
                      }
                      else
                      {
                        dra["End"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, booking.EndHour, booking.EndMinute, 0);
                      }
                      dra["Duration"] = booking.Duration;
                      dra["Description"] = booking.Text;
                      if (booking.BusinessID != 0)
                      {
                        dra["Business_ID"] = booking.BusinessID;
                      }

                      // Category, recall and recall batch GUIDs are stored as Guid values only
                      // when their strings are non-empty. Otherwise the column keeps its default.
                      if ((booking.BookingCategoryGUID != ""))
                      {
                        dra["BookingCategory_GUID"] = new Guid(booking.BookingCategoryGUID);
                      }

                      dra["AllDayEvent"] = booking.AllDayEvent;
                      dra["IsRecurring"] = booking.IsRecurring;
                      dra["BookingCode"] = booking.BookingCode;
                      dra["Busy"] = booking.Busy;
                      dra["Private"] = booking.Private;
                      dra["OriginalBookingID"] = booking.OriginalBookingID;
                      if (booking.Patient.ActorID != 0)
                      {
                        dra["Actor_ID"] = booking.Patient.ActorID;
                      }
                      if (booking.Recall_GUID != "")
                      {
                        dra["Recall_GUID"] = new Guid(booking.Recall_GUID);
                      }
                      if (booking.RecallBatch_GUID != "")
                      {
                        dra["RecallBatch_GUID"] = new Guid(booking.RecallBatch_GUID);
                      }
                      dra["Status"] = booking.Status;
                      dra["SetToBeCalled"] = booking.SetToBeCalled;
                      dra["Called"] = booking.Called;
                      dra["DeliveryMessageType"] = booking.DeliveryMessageType;
                      dra["SMSReminder"] = booking.SMSReminder;
                      dra["QuickCallSystem"] = booking.QuickCallSystem;
                      dra["BookingHistoryNewBookingID"] = booking.BookingHistoryNewBookingID;
                      dra["CreatedInWorkScheduleMode"] = booking.CreatedInWorkScheduleMode;
                      // Both web change flags are reset to 0 on every copied booking.
                      dra["ChangeInWeb"] = 0;
                      dra["CancelInWeb"] = 0;
                      _objUI._dsSchedulerBooking.Tables["Booking"].Rows.Add(dra);

                      foreach (Period period in booking.Periods)
                      {
                        dra = _objUI.dsSchedulerBooking.Tables["Period"].NewRow();
                        dra["Booking_ID"] = sbrID;
                        if (period.EmployeeID != 0)
                        {
                          dra["Employee_ID"] = period.EmployeeID;
                        }
                        else
                        {
                          // A period without an employee stores DBNull explicitly instead of 0.
                          dra["Employee_ID"] = DBNull.Value;
                        }
                        dra["PeriodStart"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, period.StartHour, period.StartMinute, 0);
                        if (period.EndHour == 24)
                        {
                          dra["PeriodEnd"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, 23, 59, 59);
                        }
                        else
                        {
                          dra["PeriodEnd"] = new DateTime(currentDate.Year, currentDate.Month, currentDate.Day, period.EndHour, period.EndMinute, 0);
                        }
                        dra["PeriodDuration"] = period.Duration;
                        dra["Pride"] = period.Pride;
                        _objUI.dsSchedulerBooking.Tables["Period"].Rows.Add(dra);
                      }
                    }
                  }

                }
              }
              currentOccurrences++;
            }

            // Moves forward by recurWeek weeks whether or not this week was copied. Example:
            // recurWeek 2 copies every other week.
            startTime = startTime.AddDays(recurWeek * 7);
          }
        }
      }

      // A second pass lists the target week numbers for the server delete. It uses the same week
      // arithmetic, starts from startDate itself, and compares against the week of the first list
      // entry.
      DateTime currentDate2 = startDate;

      string weeks = "";
      bool notFinished2 = true;

      int currentOccurrences2 = 0;

      if (timeSlotsToCopy.Count == 0)
      {
        // With an empty list the counter starts at -1, so when counting occurrences one extra week
        // is listed. Example: occurrences 3 lists four weeks.
        currentOccurrences2 = -1;
      }

      while (notFinished2)
      {
        if (endByDate)
        {
          //If endDate is earlier than currentDate - finished
          if (DateTime.Compare(currentDate2, endDate) > 0)
          {
            notFinished2 = false;
          }
        }
        else
        {
          //If there is no more occurrences
          if (currentOccurrences2 >= occurrences)
          {
            notFinished2 = false;
          }
        }
        if (notFinished2)
        {
          TimeSpan weekTest = (currentDate2.Subtract(new DateTime(1990, 1, 1)));
          int currentWeek = (int)weekTest.TotalDays / 7;
          if (timeSlotsToCopy.Count != 0)
          {
            int firstWeek = 0;

            if (timeSlotsToCopy[0] is WorkingHour)
            {
              firstWeek = ((WorkingHour)timeSlotsToCopy[0]).OpusWeek;
            }
            else
            {
              firstWeek = (int)((TimeSlot)timeSlotsToCopy[0]).Date.Subtract(new DateTime(1990, 1, 1)).TotalDays / 7;
            }

            // The source week is left out of the delete list and does not count as an occurrence.
            if (currentWeek != firstWeek)
            {
              if (weeks.Length == 0)
              {
                weeks = currentWeek.ToString();
              }
              else
              {
                weeks = weeks + ", " + currentWeek.ToString();
              }
              currentOccurrences2++;
            }
          }
          else
          {
            if (weeks.Length == 0)
            {
              weeks = currentWeek.ToString();
            }
            else
            {
              weeks = weeks + ", " + currentWeek.ToString();
            }
            currentOccurrences2++;
          }
        }

        currentDate2 = currentDate2.AddDays(recurWeek * 7);
      }

      // All resource IDs in _resources are joined with commas, so the delete covers every
      // displayed resource.
      string fullResourceList = "";

      foreach (Resource resource in _resources.AllValues)
      {
        if (fullResourceList.Length == 0)
        {
          fullResourceList += resource.ID.ToString();
        }
        else
        {
          fullResourceList = fullResourceList + "," + resource.ID.ToString();
        }

      }

      //Delete all existing data in the workperiods
      string businessIds = currentBusinessID.ToString();

      // An empty business list goes with copying across all businesses. Otherwise only the active
      // business's data is deleted.
      if (copyAll)
      {
        businessIds = "";
      }

      // The delete runs before any save, so the rows saved next replace what the target weeks
      // held.
      opus.SchedulerWebService.DeleteWorkPeriodByOpusWeek(true, opus.ActiveUser.UserID, opus.ActiveEmployee.ActorID, weeks, fullResourceList, businessIds, false);

      PerformanceLogger.Instance.LogPerformance("DB SaveWorkingHourDynamic", "Start", "CopyWeek");

      // Working hours and bookings are always saved. Preblocks are saved only when the PreBlock
      // table has rows.
      SaveWorkingHourDynamic(_objUI._dsWorkPeriod, true);

      if (_objUI._dsPreblock.Tables["PreBlock"].Rows.Count > 0)
      {
        PerformanceLogger.Instance.LogPerformance("DB SavePreblockDynamic", "Start", "CopyWeek");

        SavePreblockDynamic(_objUI._dsPreblock);
      }

      PerformanceLogger.Instance.LogPerformance("DB SaveBookingDynamic", "Start", "CopyWeek");

      SaveBookingDynamic(_objUI._dsSchedulerBooking, true);

      PerformanceLogger.Instance.LogPerformance("Refresh Appointments", "Start", "CopyWeek");

      // The view is refreshed last, so it shows the saved copies.
      RefreshAppointments(parentForm);

      PerformanceLogger.Instance.LogPerformance("Refresh Appointments", "End", "CopyWeek");

      return true;
    }

    /// <summary>
    /// If the booking's patient has customer number 0 and a different responsible employee than the
    /// booking, offers to move the patient to the booking's provider. It then always makes the
    /// patient the active customer.
    /// </summary>
    internal void ActivatePatient(object sender, Booking selectedBooking)
    {
      bool openJournal = groupSettings[PlannerSettings.PlannerDoubleClickAppointment_JournalFields11].ValueToBool();

      if (selectedBooking.Patient.CustomerNumber == 0)
      {
        // A count of 0 means no row joins this booking to a patient with the same responsible
        // employee, so the two providers differ.
        if (DatabaseFactory.ExecuteScalarNoTrans("SELECT COUNT(*) FROM Booking JOIN Patient ON Booking.Actor_ID = Patient.ActorID WHERE Bookingid = @BookingID AND Booking.RespEmployee_ID = Patient.RespEmployee_ID", new List<SqlParameter> { new SqlParameter("@BookingID", selectedBooking.BookingID) }) == 0)
        {

          // The employee view is filtered to the booking's responsible employee, and its first row
          // supplies the name shown in the question.
          DataView view = OpusGlobal.Instance().FilterEmployeeBusiness(0, true);
          view.RowFilter = "Employee_ID = " + selectedBooking.RespEmployeeID.ToString();
          if (UserMessage.ShowQuestion(string.Format(Properties.Resources.frmScheduler_ChangeProvider_3, view[0]["DisplayedName"])) == DialogResult.Yes)
          {
            DatabaseFactory.ExecuteNonQuery(string.Format("UPDATE Patient SET RespEmployee_ID = {0} WHERE ActorID = {1}", selectedBooking.RespEmployeeID, selectedBooking.Patient.ActorID));
            // The responsible business is updated only when the booking has a business. A business
            // ID of 0 leaves it unchanged.
            if (selectedBooking.BusinessID != 0)
            {
              DatabaseFactory.ExecuteNonQuery(string.Format("UPDATE Patient SET RespBusiness_ID = {0} WHERE ActorID = {1}", selectedBooking.BusinessID, selectedBooking.Patient.ActorID));
            }
          }
        }
      }




      // openJournal, read from the group setting at the top of the method, decides whether the
      // journal opens along with the patient.
      OpusGlobal.Instance().ChangeActiveCustomer(sender, ActorType.Patient, selectedBooking.Patient.ActorID, openJournal, false);
    }
  }
}
