namespace Rallavik.UI.Wpf.ViewModel.BaseViewModels
{
    using OPUS.UI.General;
    using Rallavik.UI.Wpf.MVVM;

    /// <summary>
    /// The municipality and school filter of a statistics screen (PerioStatisticsViewModel, whose query is
    /// PerioStatisticsController.GetStatistics). A municipality's ID is its code (Skolekretser.Kommunekode);
    /// a school is its number (Skolekretser.Nr), or, for a school imported from PRIVILIX, its district area carried in
    /// IdHelpString (as 055's frmAppointmentStatistics keeps the schools of GetSchoolsWithMunicipality).
    /// </summary>
    public class MunicipalityCodeSchoolBaseViewModel : ObservableObject
    {
        private CboItemOpus selectedMunicipalityCode;
        private CboItemOpus selectedSchool;

        public CboItemOpus SelectedMunicipalityCode
        {
            get { return this.selectedMunicipalityCode; }
            set
            {
                this.selectedMunicipalityCode = value;
                this.RaisePropertyChanged("SelectedMunicipalityCode");
            }
        }

        public CboItemOpus SelectedSchool
        {
            get { return this.selectedSchool; }
            set
            {
                this.selectedSchool = value;
                this.RaisePropertyChanged("SelectedSchool");
            }
        }

        /// <summary>
        /// The chosen municipality code and school number, or the school's district area; what is not chosen is 0 or empty.
        /// </summary>
        public void GetIds(ref int municipalityCodeID, ref int schoolID, ref string schoolName)
        {
            municipalityCodeID = this.selectedMunicipalityCode == null ? 0 : this.selectedMunicipalityCode.ID;
            schoolID = 0;
            schoolName = string.Empty;
            if (this.selectedSchool == null)
            {
                return;
            }
            if (string.IsNullOrWhiteSpace(this.selectedSchool.IdHelpString))
            {
                schoolID = this.selectedSchool.ID;
            }
            else
            {
                schoolName = this.selectedSchool.IdHelpString;
            }
        }
    }
}
