/*
 * Wraps one journal DataRow as a bindable row for a county invoicing view. Each column is read
 * through OpusConvertDBNull, so a null row or a DBNull column yields 0, an empty string or a
 * default date. Actor IDs and display names are looked up on every read through OpusGlobal's
 * DSControlFiller, and county rules come from the shared CountySettings collection passed in. The
 * Invoice flag decides whether the Checked amounts give the real invoice values or 0, and those
 * amounts are what CustomAggregate sums. Invoice is kept in memory, while Note is written straight
 * to the database through a lazily created CountyController; only these two raise PropertyChanged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Global;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA;
using OPUS.Data.Main;
using System.Collections.ObjectModel;
using System.ComponentModel;

namespace Rallavik.UI.Wpf.Windows
{
    public class CountyJournalRow : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Source row; may be null, in which case most getters fall back to defaults.
        /// </summary>
        private DataRow row;
        /// <summary>
        /// Shared county settings list, searched by CountySetting for this row's county.
        /// </summary>
        private ObservableCollection<CountySettings> counties = null;
        /// <summary>
        /// The user's invoicing choice; null means no choice yet, so Invoice falls back to
        /// AllowInvoicing.
        /// </summary>
        private bool? invoice = null;
        /// <summary>
        /// Edited note; null means the getter still reads the Note column from the row.
        /// </summary>
        private string _note = null;
       
        public CountyJournalRow(DataRow _row, ObservableCollection<CountySettings> _counties)
        {
            this.row = _row;
            this.counties = _counties;
        }

        /// <summary>
        /// Nothing is raised when no handler is attached.
        /// </summary>
        protected void NotifyPropertyChange(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public int JournalRowID
        {
            get { return this.row != null ? OpusConvertDBNull.NullToInt(this.row["JournalRowID"]) : 0; }
        }

        public DateTime Date
        {
            get { return this.row != null ? OpusConvertDBNull.NullToDate(this.row["Date"]) : DateTime.MinValue; }
        }

        public int EmployeeLicenseID
        {
            get { return this.row != null ? OpusConvertDBNull.NullToInt(this.row["EmployeeLicenseID"]) : 0; }
        }

        public int BusinessLicenseID
        {
            get { return this.row != null ? OpusConvertDBNull.NullToInt(this.row["BusinessLicenseID"]) : 0; }
        }

        public int BusinessID
        {
            // Turns the license ID into an actor ID through DSControlFiller on every read; a 0
            // license ID from a null row is passed on unchanged.
            get { return OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(this.BusinessLicenseID); }
        }

        public int EmployeeID
        {
            get { return OpusGlobal.Instance().DSControlFiller.GetEmployeeIDByLicenseID(this.EmployeeLicenseID); }
        }

        /// <summary>
        /// Built on EmployeeID, so each read makes two DSControlFiller lookups.
        /// </summary>
        public string EmployeeName
        {
            get { return OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(this.EmployeeID); }
        }

        public string BusinessName
        {
            get { return OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessID(this.BusinessID); }
        }

        public int CountyID
        {
            get { return this.row != null ? OpusConvertDBNull.NullToInt(this.row["CountyID"]) : 0; }
        }

        public string PersonalNo
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["DisplayedPersonalNo"]) : ""; }
        }

        public string FirstName
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["FirstName"]) : ""; }
        }

        public string LastName
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["LastName"]) : ""; }
        }

        public int ActorID
        {
            get { return this.row != null ? OpusConvertDBNull.NullToInt(this.row["ActorID"]) : 0; }        
        }

        public CountySettings CountySetting
        {
            // Unlike the other getters, this reads CountyID from the row with Field<int> and so
            // needs a non-null row. First throws InvalidOperationException when no county in the
            // list matches, and returns the earliest match when several do.
            get
            {
                return this.counties
                    .Where(c => (c.County_ID == this.row.Field<int>("CountyID")))
                    .First();
            }
        }

        public double TotalInvoice
        {
            // Adds both parts whatever the Invoice flag is. For example, a county amount of 300
            // and a patient amount of 100 give 400.
            get { return CountyInvoice + PatientInvoice; }
        }

        public double CountyInvoice
        {
            get { return this.row != null ? OpusConvertDBNull.NullToDouble(this.row["CountyInvoice"]) : 0; }
        }

        public double PatientInvoice
        {
            get { return this.row != null ? OpusConvertDBNull.NullToDouble(this.row["PatientInvoice"]) : 0; }
        }

        public double CheckedTotalInvoice
        {
            // Returns the amount only while Invoice is true, so grid sums built on these
            // properties count only rows chosen for invoicing; a row with Invoice false adds 0.
            get { return this.Invoice ? this.TotalInvoice : 0; }
        }

        public double CheckedCountyInvoice
        {
            get { return this.Invoice ? this.CountyInvoice : 0; }
        }

        public double CheckedPatientInvoice
        {
            get { return this.Invoice ? this.PatientInvoice : 0; }
        }

        public string FreePrescriptionCardString
        {
            get
            {
                if (this.row != null)
                {
                    // When the card's end date is before now and is not the default DateTime, the
                    // number is followed by that end date in brackets, in the current culture's
                    // short format. A default or future end date shows the number alone.
                    if(this.FreePrescriptionCardDateEnd < DateTime.Now && this.FreePrescriptionCardDateEnd != new DateTime())
                    {
                        return this.FreePrescriptionCardNo + "(" + this.FreePrescriptionCardDateEnd.ToShortDateString() + ")";
                    }
                    else
                    {
                        return OpusConvertDBNull.NullToString(this.row["FreePrescriptionCardNo"]);
                    }
                    
                }
                return "";
            }
        }




        // Checks if minus rows exist on the patient bill
       
        public string PatInvoiceContainsMinusRows
        {
            get
            {
                // Two queries settle the result. The first takes the FaktID of this AnBetID's
                // journal row with Kode 32003. The second fetches that FaktID's rows with a
                // negative Hon and no AnBetID, leaving out the listed codes.
                if (this.row != null)
                {
                    string sql;
                    // Stays 0 when no matching row is found; the second query then runs with
                    // FaktID 0.
                    int fakID = 0;

                    sql = "Select FaktID From Journal Where AnBetID = @AnBetID And Kode = 32003";
                    List<SqlParameter> parameters = new List<SqlParameter>();
                    // The ?? replaces only a C# null; a DBNull in the column goes through as the
                    // parameter value.
                    parameters.Add(new SqlParameter("@AnBetID", this.row["AnBetID"] ?? DBNull.Value));
                    DataSet ds = DatabaseFactory.ExecuteDataSet(sql, null, parameters);
                    if (ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0)
                    {
                        fakID = int.Parse(ds.Tables[0].Rows[0]["FaktID"].ToString());
                    }

                    sql = "Select * From Journal Where FaktID = " + fakID + " And Hon Not in (0) And Hon < 0 And AnBetID Is Null And Not Kode in(2000,2100,2200,2300,22000)";
                    ds = DatabaseFactory.ExecuteDataSet(sql);
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        // The loop's first pass compares row 0 with itself, so the result is
                        // settled there: "x" when the table named "Table" holds a row with that
                        // ID, otherwise an empty string.
                        foreach (DataRow dr in ds.Tables[0].Rows)
                        {
                            if (int.Parse(dr["ID"].ToString()) == (int)ds.Tables[0].Rows[0]["ID"])
                            {
                                if (ds.Tables["Table"].AsEnumerable()
 .Where(r => r.Field<int>("ID") == (int)ds.Tables[0].Rows[0]["ID"]).Count() > 0)
                                {
                                    return "x";
                                }
                                else
                                {
                                    return "";
                                }
                            }
                        }


                    }

                }

                // Reached for a null row or when the second query returns no rows.
                return "";
            }
        }

        public string FreePrescriptionCardNo
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["FreePrescriptionCardNo"]) : ""; }
        }

        public DateTime FreePrescriptionCardDate
        {
            get { return this.row != null ? OpusConvertDBNull.NullToDate(this.row["FreePrescriptionCardDate"]) : new DateTime(); }
        }

        public DateTime FreePrescriptionCardDateEnd
        {
            get { return this.row != null ? OpusConvertDBNull.NullToDate(this.row["FreePrescriptionCardDateEnd"]) : new DateTime(); }
        }

        public string CertificateNr
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["CertificateNr"]) : ""; }
        }

        public string SpecialCondition
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["SpecialCondition"]) : ""; }
        }

        public string PreliminaryAssessmentNr
        {
            get { return this.row != null ? OpusConvertDBNull.NullToString(this.row["PreliminaryAssessmentNr"]) : ""; }
        }

        public bool Invoice
        {
            get
            {
                // Before any user choice, a row counts as checked exactly when its county rules
                // allow invoicing.
                if (!this.invoice.HasValue)
                    return this.AllowInvoicing;
                else
                    return this.invoice.GetValueOrDefault();
            }
            set
            {
                // While AllowInvoicing is false, assignments are ignored and no notification is
                // raised, so the stored choice stays unchanged.
                if (this.AllowInvoicing)
                {
                    this.invoice = value;
                    this.NotifyPropertyChange("Invoice");
                }
            }
        }
        //Toggled with setting DemandCertificateNr and/or DemandSpecialCondition in CountySettings
        public bool AllowInvoicing
        {
            get
            {
                // Each demand flag in the county's settings makes its field mandatory. For
                // example, DemandCertificateNr true with CertificateNr "" gives false.
                if (this.CountySetting.DemandCertificateNr && this.CertificateNr == "")
                    return false;
                if (this.CountySetting.DemandSpecialCondition && this.SpecialCondition == "")
                    return false;
                return true;
            }
        }
        public string FHPDate
        {
            get
            {
                if (this.row != null)
                {
                    DateTime date = OpusConvertDBNull.NullToDate(this.row["FHPDate"]);
                    // DateTime.MinValue is shown as an empty string rather than as a formatted
                    // date.
                    if (date == DateTime.MinValue)
                        return "";
                    else
                        return date.ToShortDateString();
                }
                return "";
            }

        }

        public string FHPStatus
        {
            get
            {
                if (this.row != null)
                {
                    // Status codes 1 to 3 map to fixed Swedish display texts; any other value
                    // gives an empty string.
                    switch (OpusConvertDBNull.NullToInt(this.row["FHPStatus"]))
                    {
                        case 1:
                            return "Icke godkänd";
                        case 2:
                            return "Godkänd";
                        case 3:
                            return "Godkänd med restriktioner";
                        default:
                            return "";
                    }
                }
                return "";
            }
        }

        public string Note
        {
            // Once set, the in-memory note overrides the row's Note column for the rest of this
            // object's life.
            get { return this._note == null ? (this.row != null ? OpusConvertDBNull.NullToString(this.row["Note"]) : "") : this._note; }
            set 
            { 
                this._note = value;
                // Every assignment is saved at once under this row's JournalRowID, before
                // listeners are notified.
                this.Controller.SaveCountyInvoiceNote(this.JournalRowID, value);
                this.NotifyPropertyChange("Note");
            }
        }
        
        private CountyController cc;

        public CountyController Controller
        {
            get
            {
                // Created on first use and reused for every later note save on this row.
                if (this.cc == null)
                {
                    this.cc = new CountyController();
                }
                return this.cc;
            }
        }
    }
}
