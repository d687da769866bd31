// Waits for 055's appointment book (OPUS.UI.Scheduler UIScheduler, the scheduler Booking entity): members that open or create its screens and bookings.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.General;
using Infragistics.Win;
using OPUS.Data.Main;
using OPUS.UI.Main;
using System.Data;
using OPUS.UI.Scheduler;
using OPUS.Original;
using OPUS.UI.Dental;
using System.Drawing.Design;
using System.Security.Permissions;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        /// <summary>
        /// Passes every argument unchanged to the appointment book's facade, which ObjUIScheduler
        /// creates on first use, and returns that facade's booking.
        /// </summary>
        private Booking CreateBooking(Form parentForm, Patient patient, string recallGUID, DateTime bookingDate, string bookingCategoryGUID, int hour, int minute, int duration, string description, Resource resource, bool personalBooking, DataRow drBookingModel)
        {
            try
            {
                // Repaints the main window before the facade's work starts, as the other openers
                // do.
                this.Refresh();
                return ObjUIScheduler.CreateBooking(parentForm, patient, recallGUID, bookingDate, bookingCategoryGUID, hour, minute, duration, description, resource, personalBooking, drBookingModel);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Any exception is reported through HandleError and turned into null, so callers
                // must read null as "no booking made" and must not show the error again.
                return null;
            }
        }
    }
}
