/*
 * Gives pages derived from this Page subclass instance methods that forward, unchanged, to the
 * static BaseHelper loaders and selection reader. Derived pages can therefore fill combo boxes and
 * list boxes, and read selections, without naming the helper; apart from one default, behavior
 * matches the helper exactly.
 */
using System.Collections.Generic;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.Base
{
   public class pageBase: Page
    {
       
        public void LoadBusiness(System.Windows.Controls.ComboBox cbo, bool all, bool active, string businessID = "")
        {
            BaseHelper.LoadBusiness(cbo, all, active, businessID);


        }

       /// <summary>
       /// Lets derived pages reach the enterprise loader, which is declared internal on the helper.
       /// </summary>
       public void LoadEnterpriseCboItemOpus(System.Windows.Controls.ComboBox cbo)
       {
           BaseHelper.LoadEnterpriseCboItemOpus(cbo);

       }

       public void LoadBusinessCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly, bool AddAll = false, bool addActive = false, bool showCity = false, int enterprise = -1)
       {
           BaseHelper.LoadBusinessCboItemOpus(cbo, activeOnly, AddAll, addActive, showCity, enterprise);
          
       }

       public void LoadEmployeeCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly, int busID, bool AddAll = false, bool addActive = false, bool AddDentist = false, bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false, bool keepSelection = false)
       {
           BaseHelper.LoadEmployeeCboItemOpus(cbo, activeOnly, busID, AddAll, addActive, AddDentist, addDentalHygienist, AddOrtodontic, addSpecialist, keepSelection);
         
       }
        /// <summary>
        /// Unlike the helper, activeOnly defaults to true here, so omitting it lists only active
        /// businesses.
        /// </summary>
        public void LoadBusiness(System.Windows.Controls.ListBox listbox, bool activeOnly = true, bool AddAll = false, bool addActive = false, bool showCity = false)
       {
           BaseHelper.LoadBusiness(listbox, activeOnly,AddAll, addActive, showCity);

        }
        public void LoadEmployee(System.Windows.Controls.ListBox listbox, bool activeOnly, List<int> listBusinesses, bool AddAll = false, bool addActive = false, bool AddDentist = false, bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false, bool keepSelection = false)
        {
            BaseHelper.LoadEmployee(listbox,  activeOnly,  listBusinesses,  AddAll,  addActive,  AddDentist,  addDentalHygienist,  AddOrtodontic,  addSpecialist,  keepSelection);

        }
        /// <summary>
        /// With includeAll left false, marker IDs stay negative in the returned list.
        /// </summary>
        public List<int> GetSelectedIdsFromListBox(System.Windows.Controls.ListBox listbox, bool includeAll = false, int ActiveID = 0)
        {
            return BaseHelper.GetSelectedIdsFromListBox( listbox,  includeAll,  ActiveID);
        }
    }
}
