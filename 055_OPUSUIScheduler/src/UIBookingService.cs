/*
 * Fills a booking category combo box. It adds a first no-category entry in the given default
 * colour, then the active categories from the BookingCategory table, with a "BREAK" entry wherever
 * the category type changes. It also defines an event argument class that carries a Booking.
 */
using System;
using System.Data;
using System.Drawing;
using System.Drawing.Text;
using System.Linq;
using System.Security.Cryptography;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using Infragistics.Win;
using Infragistics.Win.UltraWinEditors;

namespace OPUS.UI.Scheduler
{
    using BookingDataSelection = OPUS.Data.Scheduler.BookingDataSelection;
    using Color = System.Drawing.Color;
    using DataSet = System.Data.DataSet;
    using DataTable = System.Data.DataTable;
    using DataRow = System.Data.DataRow;
    using String = System.String;

    internal static class UIBookingService
    {
        /// <summary>
        ///  Behandlingskategori
        /// </summary>
        /// <param name="cboCategory">ComboBox med pike av varie farger</param>
        /// <param name="dsBookingCategory"></param>
        /// <param name="defaultColor"></param>
        public static void LoadBookingCategoryCombo(ComboBox cboCategory, DataSet dsBookingCategory, Color defaultColor)
        {
            Color color = defaultColor;
            cboCategory.Items.Clear();
            cboCategory.Items.Add(
                new CboColourItemOpus(string.Empty, OPUS.UI.Scheduler.Properties.Resources.frmBooking_cboCategory_Text,
                                      color.Name, color.ToArgb()));


            DataRow[] rowFilenames;

            // Orthodontists see every type except 1, and other employees every type except 2. Both
            // lists are sorted by Type descending, then SortOrder.
            if (OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist)
            {
                rowFilenames = dsBookingCategory.Tables["BookingCategory"].Select("TYPE <> 1 AND ACTIVE = 1", "Type DESC,SortOrder");
            }
            else
            {
                rowFilenames = dsBookingCategory.Tables["BookingCategory"].Select("TYPE <> 2 AND ACTIVE = 1", "Type DESC,SortOrder");
            }
            // Starting at 1 puts a separator before the first row unless its type is 1. Example:
            // rows of types 2, 2, 0 give BREAK, 2, 2, BREAK, 0.
            byte prevType = 1;

            foreach (DataRow r in rowFilenames)
            {
                if(prevType != (byte)r["Type"])  
                    cboCategory.Items.Add(new CboColourItemOpus("", "BREAK", "BREAK", 0));

                prevType = (byte)r["Type"];
                // Colour holds an ARGB integer; category items get an empty colour name, unlike
                // the first entry.
                color = Color.FromArgb((int)r["Colour"]);
                var sitem = new CboColourItemOpus(
                    r["BookingCategoryGUID"].ToString(), r["BookingCategoryName"].ToString(), String.Empty, color.ToArgb());
                cboCategory.Items.Add(sitem);
            }

            cboCategory.DisplayMember = "DisplayedName";
            cboCategory.ValueMember = "GUID";
            // Selects the no-category entry added first.
            cboCategory.SelectedIndex = 0;
        }
    }

    /// <summary>
    /// Event data that carries the Booking to an event handler; the booking can be replaced after
    /// construction.
    /// </summary>
    public class OpusFindBookingEventArgs : EventArgs
    {
        private Booking _booking;

        internal OpusFindBookingEventArgs(Booking booking)
        {
            _booking = booking;
        }
        public Booking Booking
        {
            get { return _booking; }
            set { _booking = value; }
        }
    }
}
