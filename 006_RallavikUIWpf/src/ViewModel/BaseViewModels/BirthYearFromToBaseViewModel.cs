namespace Rallavik.UI.Wpf.ViewModel.BaseViewModels
{
    using System;
    using Rallavik.UI.Wpf.MVVM;

    /// <summary>
    /// The birth year filter of a statistics screen (PerioStatisticsViewModel). Checked, it
    /// gives the birth dates from the first day of the first year to the last day of the last year (the query compares
    /// BirthDate BETWEEN them); unchecked, it leaves the caller's dates as they are (DateTime.MinValue turns the filter off).
    /// </summary>
    public class BirthYearFromToBaseViewModel : ObservableObject
    {
        private bool birthYearChecked;
        private int selectedYearFrom = DateTime.Today.Year;
        private int selectedYearTo = DateTime.Today.Year;

        public bool BirthYearChecked
        {
            get { return this.birthYearChecked; }
            set
            {
                this.birthYearChecked = value;
                this.RaisePropertyChanged("BirthYearChecked");
            }
        }

        public int SelectedYearFrom
        {
            get { return this.selectedYearFrom; }
            set
            {
                this.selectedYearFrom = value;
                this.RaisePropertyChanged("SelectedYearFrom");
            }
        }

        public int SelectedYearTo
        {
            get { return this.selectedYearTo; }
            set
            {
                this.selectedYearTo = value;
                this.RaisePropertyChanged("SelectedYearTo");
            }
        }

        public void GetDateIntervall(ref DateTime from, ref DateTime to)
        {
            if (!this.birthYearChecked)
            {
                return;
            }
            from = new DateTime(this.selectedYearFrom, 1, 1);
            to = new DateTime(this.selectedYearTo, 12, 31);
        }
    }
}
