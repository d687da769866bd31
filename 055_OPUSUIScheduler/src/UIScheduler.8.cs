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
