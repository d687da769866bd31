/*
 * Gives WPF user controls a common base that loads shared application resources on construction
 * and offers helpers for filling combo boxes and list boxes with enterprises, businesses and
 * employees, and for reading selected ids back. Every method passes its arguments unchanged to the
 * matching static BaseHelper method and returns its result, so the behaviour lives in BaseHelper
 * and these members only shape the call.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace Rallavik.UI.Wpf.Base
{
    public class ctrlBase : UserControl
    {
        /// <summary>
        /// Runs before any derived control's constructor body, so resources are ensured before a
        /// derived class calls InitializeComponent and its XAML looks them up.
        /// </summary>
        public ctrlBase()
        {
            Rallavik.UI.Wpf.Base.BaseHelper.EnsureApplicationResources();
        }
        /// <summary>
        /// In this combo box overload the two flags are passed by position, with an empty string as
        /// BaseHelper's fourth argument.
        /// </summary>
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
                                 bool addDentalHygienist = false, bool AddOrtodontic = false,
                                 bool addSpecialist = false, bool keepSelection = false)
        {
            BaseHelper.LoadEmployee(listbox, activeOnly, listBusinesses, AddAll, addActive,
                AddDentist, addDentalHygienist, AddOrtodontic, addSpecialist, keepSelection);
        }

        /// <summary>
        /// Passes includeAll and ActiveID through unchanged; the returned list is whatever
        /// BaseHelper builds from the list box.
        /// </summary>
        public List<int> GetSelectedIdsFromListBox(ListBox listbox, bool includeAll = false, int ActiveID = 0)
        {
            return BaseHelper.GetSelectedIdsFromListBox(listbox, includeAll, ActiveID);
        }
    }
}
