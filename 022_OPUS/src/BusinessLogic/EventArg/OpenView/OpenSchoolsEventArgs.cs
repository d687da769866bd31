using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.EventArg.OpenView
{
    /// <summary>
    /// One chosen school: its id and whether it was imported from PRIVILIX.
    /// </summary>
    public class SchoolType
    {

        public int Id { get; set; }
        public bool ImportedFromPRIVILIX { get; set; }

    }
    /// <summary>
    /// SelectedMunicipalityIds starts empty so handlers can add to it without a null check;
    /// ResultList starts null.
    /// </summary>
    public class OpenSchoolsEventArgs : EventArgs
    {

        public bool MultipleSchools { get; set; }
        public List<SchoolType> ResultList { get; set; }
        public string Municipality { get; set; }
        public List<int> SelectedMunicipalityIds { get; set; }
        public OpenSchoolsEventArgs()
        {
            this.SelectedMunicipalityIds = new List<int>();
        }
    }
}
