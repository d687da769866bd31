/*
 * Wraps one scheduler statistics DataRow as a bindable row. The license IDs are read from the row,
 * and IDs and display names are looked up through the global DSControlFiller on every read. Money,
 * time and patient figures are settable properties that the caller fills in. Derived figures such
 * as FreeTime, PotentialPatientTime and the per-hour ratios are computed from them each time they
 * are read. TargetPerHour queries employee data on every read, so ProjectedRevenue does too.
 */
using System;
using System.Collections.Generic;
using System.Data;

using OPUS.General;
using OPUS.Global;
using System.ComponentModel;

namespace Rallavik.UI.Wpf.Windows {
    public class EconomicSchedularStatisticsRow : INotifyPropertyChanged   {
        /// <summary>
        /// Source row; when it is null both license IDs read as 0 and the lookups run with 0.
        /// </summary>
        private DataRow row;

        public event PropertyChangedEventHandler  PropertyChanged;

        public EconomicSchedularStatisticsRow(DataRow _row){
            row = _row;
        }

        /// <summary>
        /// Raises PropertyChanged for the given name only when at least one handler is attached.
        /// </summary>
        protected void NotifyPropertyChange(string propertyName) {
            if(PropertyChanged != null){
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public int EmployeeLicenseID {
           get {
               if (row != null) {
                    return OpusConvertDBNull.NullToInt(row["EmployeeLicenseID"]);
               }
               return 0;
            }
        }

        /// <summary>
        /// Resolved again on every read from EmployeeLicenseID, so it always follows the current
        /// row value.
        /// </summary>
        public int EmployeeID {
           get {
                return OpusGlobal.Instance().DSControlFiller.GetEmployeeIDByLicenseID(EmployeeLicenseID);
            } 
        }

        public string EmployeeName {
            get {
                return OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(EmployeeID);
            }
        }

        public int BusinessLicenseID {
           get {
               if (row != null) {
                    return OpusConvertDBNull.NullToInt(row["BusinessLicenseID"]);
               }
               return 0;
            }
        }

        /// <summary>
        /// Resolved through DSControlFiller from BusinessLicenseID on every read, like EmployeeID.
        /// </summary>
        public int BusinessID {
           get {
                return OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(BusinessLicenseID);
            } 
        }

        public string BusinessName 
        {
            get {
                return OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessID(BusinessID);
            }
        }

        public double TotalFees {
            get;
            set;
        }

        public double Cash {
            get;
            set;
        }

        public double Card {
            get;
            set;
        }

        public double PG {
            get;
            set;
        }

        public double BG {
            get;
            set;
        }

        public double FeesPerHour {
            get {
                // The divisor is PotentialPatientTime, not PatientTime. For example, TotalFees
                // 3000, ScheduledTime 8 and BlueBookingTime 2 give 3000 / 6 = 500. A ScheduledTime
                // of 0 or less, or a zero potential time, returns 0 instead of dividing.
                if (ScheduledTime> 0 && PotentialPatientTime != 0){
                    return TotalFees / PotentialPatientTime;
                }
                return 0;
            }
        }

        public double Invoiced {
            get;
            set;
        }

        public double NotInvoiced {
            get;
            set;
        }

        public double Depreciated {
            get;
            set;
        }

        public double Finance {
            get;
            set;
        }

        public double Technician {
            get;
            set;
        }

        public double Sales {
            get;
            set;
        }

        public double FK {
            get;
            set;
        }

        public double ScheduledTime {
            get;
            set;
        }

        public double PatientTime{
            get;
            set;
        }
        public double BlueBookingTime {
            get;
            set;
        }

        public double MissedTime{
            get;
            set;
        }

        public double CancelledTime {
            get;
            set;
        }

        public double FreeTime{
            get {
                // CancelledTime is not subtracted, and the result can be negative. For example, 8
                // - 5 - 1 - 0.5 gives 1.5.
                return ScheduledTime - PatientTime - BlueBookingTime - MissedTime;
            }
        }

        /// <summary>
        /// ScheduledTime - BlueBookingTime
        /// 
        /// PotentialTime is the time that can generate revenue
        /// 
        /// </summary>
        public double PotentialPatientTime {
            get{
                return ScheduledTime - BlueBookingTime;
            }
        }

        public double ActivePatients {
            get;
            set;
        }

        public double NewPatients {
            get;
            set;
        }

        public double QuittedPatients {
            get;
            set;
        }

        public double PatientsCurrentPeriod {
            get;
            set;
        }

        public double TargetPerHour
        {
            get 
            {
                // The employee ID list is passed empty, so the fetch is given only the license ID.
                List<int> employeeIDList = new List<int>();
                List<int> employeeLicenseIDList = new List<int>() { EmployeeLicenseID };
                // A zero license ID, including one from a null row, returns 0 without querying.
                if (EmployeeLicenseID == 0)
                {
                    return 0;
                }
                OPUS.DataAccess.Main.EmployeeFetcher fetcher = new OPUS.DataAccess.Main.EmployeeFetcher();
                fetcher.LoginInfo = OPUS.Global.OpusGlobal.Instance().LoginInfo;
                // A new fetch runs on every read of this property, and ProjectedRevenue reads it
                // too.
                DataSet data = fetcher.GetEmployeeDynamicByID(employeeIDList, employeeLicenseIDList);
                if (data.Tables["Employee"].Rows.Count == 0)
                {
                    return 0;
                }
                else
                {
                    // Takes BudgetedHourlyRevenue from the first returned row and converts the
                    // decimal to double.
                    return Convert.ToDouble(OPUS.General.OpusConvertDBNull.NullToDecimal(data.Tables["Employee"].Rows[0]["BudgetedHourlyRevenue"]));
                }
            }
        }

        public double ProjectedRevenue{
            get{
                // Equivalent to TargetPerHour * PotentialPatientTime. For example, 400 * (8 - 2) =
                // 2400.
                return TargetPerHour * (ScheduledTime - BlueBookingTime);
            }
        }

        public double OutcomePerHour {
            get {
                // Patient time within 0.001 of zero counts as zero, which avoids dividing by a
                // tiny value. Otherwise, for example, 3000 / 5 = 600.
                if (System.Math.Abs(PatientTime) < 0.001) {
                    return 0;
                }
                return TotalFees / PatientTime;
            }
        }

        /// <summary>
        /// Returns true at the first non-zero figure among the listed ones. NotInvoiced,
        /// Depreciated, MissedTime, CancelledTime and PatientsCurrentPeriod are not checked, so a
        /// row with only those set returns false.
        /// </summary>
        internal bool ContainsValues() {
            if(TotalFees != 0){ return true;}
            if(Cash != 0){ return true;}
            if(Card != 0){ return true;}
            if(PG != 0){ return true;}
            if(BG != 0){ return true;}
            if(Invoiced != 0){ return true;}
            if(Finance != 0){ return true;}
            if(Technician != 0){ return true;}
            if(Sales != 0){ return true;}
            if(FK != 0){ return true;}
            if(ScheduledTime != 0){ return true;}
            if(PatientTime != 0){ return true;}
            if(BlueBookingTime != 0){ return true;}
            if(ActivePatients != 0){ return true;}
            if(NewPatients != 0){ return true;}
            if(QuittedPatients != 0){ return true;}
            return false;
        }

    }
}
