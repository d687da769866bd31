namespace Rallavik.UI.Wpf.ViewModel.BaseViewModels
{
    using System;
    using Rallavik.UI.Wpf.MVVM;

    /// <summary>
    /// The period filter of a statistics screen (the statistics view models derive from it). FromDate and
    /// ToDate are the chosen days; From and To are the query's bounds: From the start of the first day, To the start
    /// of the day after the last (an exclusive end, which the deviation printout shows as To - 1 day).
    /// </summary>
    public class DateFromToYearBaseViewModel : ObservableObject
    {
        private bool dateIntervallChecked;
        private DateTime fromDate;
        private DateTime toDate;

        public bool DateIntervallChecked
        {
            get { return this.dateIntervallChecked; }
            set
            {
                this.dateIntervallChecked = value;
                this.RaisePropertyChanged("DateIntervallChecked");
            }
        }

        public DateTime FromDate
        {
            get { return this.fromDate; }
            set
            {
                this.fromDate = value;
                this.RaisePropertyChanged("FromDate");
            }
        }

        public DateTime ToDate
        {
            get { return this.toDate; }
            set
            {
                this.toDate = value;
                this.RaisePropertyChanged("ToDate");
            }
        }

        public DateTime From
        {
            get { return this.fromDate.Date; }
        }

        public DateTime To
        {
            get { return this.toDate.Date.AddDays(1); }
        }
    }
}
