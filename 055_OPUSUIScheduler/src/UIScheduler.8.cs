using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
// stands nowhere: using OPUS.BusinessLogic.SD;
// stands nowhere: using OPUS.BusinessLogic.UT;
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
      // Rebuilds the resource list from scratch. The virtual personal resource with ID 0 always
      // comes first.
      _dsResourceList = null;

      resources = new Resources();

      // Opprette en "fake" resource som skal vaere personlig resource.
      Resource r = new Resource(0, "Personal", OpusGlobal.Instance().ActiveEmployee.FirstName, OpusGlobal.Instance().ActiveEmployee.FirstName, "The active employees personal resource");
      r.Virtual = true;
      r.OwnerID = OpusGlobal.Instance().ActiveEmployee.ActorID;
      resources.Add(r.Name, r);

      if (dsPlanner != null)
      {
        // Picks the planner row for plannerID. When no row matches, only the personal resource and
        // the owner map are built.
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
                  // Duplicate checks skip virtual resources, so a real resource with ID 0 is not
                  // taken for the personal one.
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
                // Resources are keyed by name. Two resources sharing a name would collide in the
                // collection.
                resources.Add(r.Name, r);
              }
            }
          }

          // Legger til den aktive brukerens egen resource?
          DataSet dsResEmp = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);

          // ShowEmployeeResource is a bit mask. Bit 1 uses the employee's resources. Bit 2 alone
          // uses the business's resources, still read from the lnkEmployeeResource table. Bit 4
          // adds the BusinessResources table below.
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
                  // ResourceTypeID is read only when ResourceType is above 1.
                  if (r.ResourceType > 1)
                  {
                    r.ResourceTypeID = int.Parse(empBusResRow["ResourceTypeID"].ToString());
                  }

                  resources.Add(r.Name, r);
                }
              }
            }
          }

          if ((drPlanner.ShowEmployeeResource & 4) > 0)
          {
            DataSet dsBusRes = OpusGlobal.Instance().SchedulerWebService.GetBusinessResourceByBusinessID(OpusGlobal.Instance().ActiveBusiness.ActorID);
            if (dsBusRes != null)
            {
              foreach (DataRow row in dsBusRes.Tables["BusinessResources"].Rows)
              {
                bool needsAdd = true;

                // This duplicate check also compares against the virtual resource, unlike the
                // earlier checks.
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

          // Every real resource linked to the active employee is owned by that employee and is
          // flagged as one they work at. This applies even when the resource came from the planner
          // or the business.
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
      // Maps each resource to its employee from the list. A later row for the same resource
      // replaces an earlier one.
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
    /// Copies a booking category's colour, availability, customer demand and validity onto the
    /// booking. Returns true only when the GUID is non-empty and found. A non-empty GUID is stored
    /// on the booking even when it is not found.
    /// </summary>
    private bool SetBookingCatergoryOnBooking(string _bookingCategoryGUID, ref Booking booking)
    {
      var defaultColor = this.defaultColour;

      if (_bookingCategoryGUID != "")
      {
        booking.BookingCategoryGUID = _bookingCategoryGUID;

        // The GUID is inserted straight into the filter expression. A value containing a quote
        // would break the filter.
        DataRow[] rows = dsBookingCategory.Tables["BookingCategory"].Select($"BookingCategoryGUID = '{_bookingCategoryGUID}'");
        if (rows.Length > 0)
        {
          var dataRow = rows[0];
          if (dataRow["Colour"] != DBNull.Value)
          {
            booking.Colour = Color.FromArgb((int)dataRow["Colour"]);
          }
          else
          {
            // A category with no colour gets the default colour. The other fields are left
            // unchanged when their column is null.
            booking.Colour = defaultColor;
          }
          if (dataRow["IsAvailable"] != DBNull.Value) { booking.IsAvailable = (bool)dataRow["IsAvailable"]; }
          if (dataRow["DemandCustomer"] != DBNull.Value) { booking.DemandCustomer = (bool)dataRow["DemandCustomer"]; }
          if (dataRow["ValidFor"] != DBNull.Value) { booking.ValidFor = Convert.ToInt16(dataRow["ValidFor"]); }
          return true;
        }
      }
      return false;
    }

    /// <summary>
    /// Searches each employee in the comma-separated list separately and keeps the result nearest
    /// the search start. That is the earliest result when searching forward and the latest when
    /// searching backward.
    /// </summary>
    internal Booking SearchFreeBlock(Form parentForm, byte searchForward, DateTime startSearch, DateTime endSearch, int duration, string employees, string searchResources, int loopCounter, bool recall, string pride, DataSet ds, bool silent, string businesses, string _recallGUID = "", string _bookingCategoryGUID = "", bool recallOtherEmployee = false)
    {

      // Each entry is trimmed before searching, while the full list is still passed along. An
      // empty string yields one empty entry.
      string[] empList = employees.Split(char.Parse(","));
      List<Booking> blocks = new List<Booking>();

      // Loop employess
      for (int i = 0; i < empList.Length; i++)
      {
        // Search forward
        blocks.Add(SearchFreeBlockOneEmployee(parentForm, searchForward, startSearch, endSearch, duration, empList[i].Trim(), employees, searchResources, loopCounter, recall, pride, ds, silent, businesses, _recallGUID, _bookingCategoryGUID, recallOtherEmployee));
      }

      Booking closestBooking = null;

      // Find the booking that is closest to the start date
      foreach (Booking block in blocks)
      {
        if (block != null)
        {
          if (closestBooking != null)
          {
            // Any non-zero searchForward means forward. On a tie, the first employee's result is
            // kept.
            if (searchForward != 0)
            {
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

      // Only the chosen block is shown. Null is returned when no employee has a free block, and
      // the not-found message appears only when silent is false.
      if (closestBooking != null)
      {
        //---------------------------
        // Show found free block
        //---------------------------
        FreeAppmtBlockIsSearched(parentForm, new OpusSearchBookingEventArgs(closestBooking, searchForward, duration, employees, searchResources, "", 0, loopCounter, false, 0, new TimeSlots(), recall, businesses));
      }
      else
      {
        if (!silent)
        {
          UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgFindMatch);
        }
      }

      return closestBooking;
    }

    #endregion
  }
}
