/*
 * Gives WPF windows a common base that mirrors the control base: the constructor ensures shared
 * application resources, and the loading and selection helpers pass their arguments unchanged to
 * static BaseHelper methods. HandleError adds a central exception path. It picks how to present an
 * error from the exception's concrete type and its ExceptionType, sends most cases to
 * ErrorHandler.Process, and shows one case in a modal filestream error dialog.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using OPUS.UI.General;
using OPUS.General;

namespace Rallavik.UI.Wpf.Base
{
    public class frmBase : Window
    {
        /// <summary>
        /// Runs before a derived window's constructor body, so resources exist before its
        /// InitializeComponent runs.
        /// </summary>
        public frmBase()
        {
            Rallavik.UI.Wpf.Base.BaseHelper.EnsureApplicationResources();
        }
        public void LoadBusiness(ComboBox cbo, Boolean all, Boolean active)
        {
            BaseHelper.LoadBusiness(cbo, all, active, "");
        }

        public void LoadEnterpriseCboItemOpus(System.Windows.Controls.ComboBox cbo)
        {           
            BaseHelper.LoadEnterpriseCboItemOpus(cbo);
        }

        public void LoadBusinessCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly,
            bool AddAll = false, bool addActive = false, bool showCity = false, int enterprise = -1)
        {            
            BaseHelper.LoadBusinessCboItemOpus(cbo, activeOnly, AddAll, addActive, showCity, enterprise);
        }

        public void LoadEmployeeCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly, int busID,
            bool AddAll = false, bool addActive = false, bool AddDentist = false,
            bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false,
            bool keepSelection = false)
        {                        
            BaseHelper.LoadEmployeeCboItemOpus(cbo, activeOnly, busID, AddAll, addActive,
            AddDentist, addDentalHygienist, AddOrtodontic, addSpecialist, keepSelection);         
        }

        public void LoadBusiness(ListBox listbox, bool activeOnly = true,
         bool AddAll = false, bool addActive = false, bool showCity = false)
        {            
            BaseHelper.LoadBusiness(listbox, activeOnly, AddAll, addActive, showCity);
        }

        public void LoadEmployee(ListBox listbox, bool activeOnly, List<int> listBusinesses,
                                 bool AddAll = false, bool addActive = false, bool AddDentist = false,
                                 bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false, bool keepSelection = false)
        {
            BaseHelper.LoadEmployee(listbox, activeOnly, listBusinesses, AddAll, addActive, AddDentist, addDentalHygienist, AddOrtodontic, addSpecialist, keepSelection);
        }

        public List<int> GetSelectedIdsFromListBox(ListBox listbox, bool includeAll = false, int ActiveID = 0)
        {
            return BaseHelper.GetSelectedIdsFromListBox(listbox, includeAll, ActiveID);
        }

        /// <summary>
        /// Needs a non-null exception, since its type is read first. It either passes the exception
        /// to ErrorHandler or shows a dialog, and nothing is rethrown.
        /// </summary>
        public void HandleError(Exception ex)
        {
            ErrorHandler h = new ErrorHandler(true);

            // This is an exact type comparison, so an exception of a class derived from
            // OpusException fails the test and takes the generic branch below.
            if (ex.GetType() == typeof(OpusException))
            {
                OpusException oe = (OpusException)ex;
                
                // Only this ExceptionType and subtype pair is reported with Information severity
                // and a fixed caption prefix; other application exceptions fall through to the
                // default handler.
                if (oe.ExceptionType == OpusExceptionType.ApplicationException && (Int32)oe.ExceptionSubType == 11100)
                {
                    h.Process(ex, "Meddelande från försäkringskassan:        ", Severity.Information);
                }
                else if (oe.ExceptionType == OpusExceptionType.OutOfRange)
                {
                    // OutOfRange opens a dialog instead of going to ErrorHandler, and the dialog
                    // reads InnerException, so this case expects an inner exception to be set.
                    frmFileStreamErrorMessage errForm = new frmFileStreamErrorMessage();
                    errForm.Message = OPUS.UI.General.Properties.Resources.errText_FailedToEnableFilestream;
                    errForm.URLToOnlineManual = OPUS.UI.General.Properties.Resources.errText_FailedToEnableFilestreamURL;
                    // The detail text is the inner message, then a CRLF, then the inner stack
                    // trace.
                    errForm.DetailedErrorMessage = oe.InnerException.Message + "\r\n";
                    errForm.DetailedErrorMessage += oe.InnerException.StackTrace;
                    // ShowDialog blocks until the user closes the dialog, so HandleError returns
                    // only after that.
                    errForm.ShowDialog();
                }
                else
                {
                    // If-statement for specific OpusExceptions does not exist, call default handler
                    h.Process(ex);
                }
            }
            else
            {
                // For all other exceptions
                h.Process(ex);
            }

        }
        
    }
}
