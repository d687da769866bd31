// 007's frmEndreJrBel reads the patient's Försäkringskassan dental care contract (the subscription) from
// PatientHandler.FkPatientData: whether it is active and runs today, the clinic it belongs to and the diagnoses it
// covers. The rows are those of DentalWebService.GetSeFKPatientByActorID's SeDentalCareContract table (TandenFacade.V6.ContractsAndPreAssessmentResponses
// writes Active, StartDate, EndDate, ClinicID ...) and its diagnoses (diagnosisCode), which the same form reads as the
// contract row's child rows.
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Data.Dental
{
    public class SeDentalCareContract
    {
        private readonly DataRow _row;
        private readonly List<SeDentalCareContractDiagnosis> _diagnoses = new List<SeDentalCareContractDiagnosis>();

        /// <summary>The contract of the row; no row gives a contract that is not active and covers no diagnosis.</summary>
        public SeDentalCareContract(DataRow row)
        {
            _row = row;
            if (row == null) return;
            foreach (DataRelation relation in row.Table.ChildRelations)
                foreach (DataRow child in row.GetChildRows(relation))
                    _diagnoses.Add(new SeDentalCareContractDiagnosis(child));
        }

        public bool Active { get { return Value("Active") != null && Convert.ToBoolean(Value("Active")); } }
        public DateTime StartDate { get { return Value("StartDate") == null ? DateTime.MinValue : Convert.ToDateTime(Value("StartDate")); } }
        public DateTime EndDate { get { return Value("EndDate") == null ? DateTime.MinValue : Convert.ToDateTime(Value("EndDate")); } }
        /// <summary>The clinic that holds the contract (ClinicID; an FK subscription's contract has none: 0).</summary>
        public int BusinessID { get { return Value("ClinicID") == null ? 0 : Convert.ToInt32(Value("ClinicID")); } }
        public List<SeDentalCareContractDiagnosis> SeDentalCareContractDiagnosis { get { return _diagnoses; } }

        private object Value(string column)
        {
            if (_row == null || !_row.Table.Columns.Contains(column) || _row[column] == DBNull.Value) return null;
            return _row[column];
        }
    }

    public class SeDentalCareContractDiagnosis
    {
        public SeDentalCareContractDiagnosis(DataRow row)
        {
            if (row.Table.Columns.Contains("diagnosisCode") && row["diagnosisCode"] != DBNull.Value)
                DiagnosisCode = Convert.ToString(row["diagnosisCode"]);
        }

        public string DiagnosisCode { get; private set; }
    }
}
