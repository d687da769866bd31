/*
 * Holds a bindable list of schools, loaded once at construction from the main web service together
 * with each school's municipality. Filter narrows the list in place to schools whose Kommunekode
 * appears in a given list.
 */
namespace Rallavik.UI.Wpf.ViewModel
{
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using OPUS.Global;
    using MVVM;

    public class SchoolsList : ObservableObject
    {
        private ObservableCollection<SchoolsRow> _schools;

        private SchoolsRow _selectedSchool;

        public ObservableCollection<SchoolsRow> Schools
        {
            get
            {
                if (_schools == null)
                    _schools = new ObservableCollection<SchoolsRow>();

                return _schools;
            }

            set
            {
                _schools = value;
            }
        }

        public SchoolsRow SelectedSchool
        {
            get
            {
                return _selectedSchool;
            }

            set
            {
                _selectedSchool = value;
            }
        }

        public SchoolsList()
        {
            var ds = OpusGlobal.Instance().MainWebService.GetSchoolsWithMunicipality();

            foreach (DataRow dr in ds.Tables[0].Rows)
                Schools.Add(new SchoolsRow(dr, ds));
        }

        internal void Filter(List<int> selMunicipalityIds)
        {
            // An empty list means no filtering, so all schools stay.
            if (selMunicipalityIds.Count == 0) 
                return;

            for (int i = 0; i < Schools.Count; i++)
            {
                if (selMunicipalityIds.Contains(Schools[i].Kommunekode))
                    continue;

                Schools.RemoveAt(i);

                // Steps back so the item that shifted into index i is checked next. Removal is
                // permanent, so a later call with a wider list cannot bring schools back.
                i--;
            }
        }
    }
}
