// The patient's Försäkringskassan record that 009's PatientHandler.FkPatientData caches (the SeFkPatientActor row of
// DentalWebService.GetSeFKPatientByActorID: the last check, the high-cost period and the two dental care subsidies
// (ATB) with their use), and the ATB reservations frmTVR2008 sets while a claim is open.
using System;
using System.Data;

namespace OPUS.Data.Dental
{
    public class SeFKPatient
    {
        private readonly DataRow _row;

        public SeFKPatient(DataSet ds)
        {
            if (ds != null && ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                _row = ds.Tables["SeFkPatientActor"].Rows[0];
            DataTable contracts = ds != null && ds.Tables.Contains("SeDentalCareContract") ? ds.Tables["SeDentalCareContract"] : null;
            DentalCareContract = new SeDentalCareContract(contracts != null && contracts.Rows.Count > 0 ? contracts.Rows[0] : null);
        }

        /// <summary>The patient's dental care contract (the first row, as TandenFacade.V6.ContractsAndPreAssessmentResponses keeps one per patient).</summary>
        public SeDentalCareContract DentalCareContract { get; private set; }

        /// <summary>Set while a claim reserves the first resp. second subsidy; not stored.</summary>
        public bool ATB1Reserved { get; set; }
        public bool ATB2Reserved { get; set; }

        public DateTime? LastCheckedDate { get { return Date("LastCheckedDate"); } }
        public bool? EligibilityStatus { get { return Value("EligibilityStatus") == null ? null : Convert.ToBoolean(Value("EligibilityStatus")); } }
        public decimal HighCostAmount { get { return Amount("HighCostAmount"); } }
        public DateTime? HighCostStartDate { get { return Date("HighCostStartDate"); } }
        public DateTime? LastTreatmentDate { get { return Date("LastTreatmentDate"); } }
        public decimal Amount1 { get { return Amount("Amount1"); } }
        public decimal Amount2 { get { return Amount("Amount2"); } }
        public bool Used1 { get { return Value("Used1") != null && Convert.ToBoolean(Value("Used1")); } }
        public bool Used2 { get { return Value("Used2") != null && Convert.ToBoolean(Value("Used2")); } }
        public decimal StbAmountAvailable { get { return Amount("StbAmountAvailable"); } }

        private object Value(string column)
        {
            if (_row == null || !_row.Table.Columns.Contains(column) || _row[column] == DBNull.Value)
                return null;
            return _row[column];
        }

        private DateTime? Date(string column)
        {
            object value = Value(column);
            return value == null ? null : Convert.ToDateTime(value);
        }

        private decimal Amount(string column)
        {
            object value = Value(column);
            return value == null ? 0m : Convert.ToDecimal(value);
        }
    }
}
