namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    /// <summary>
    /// Input fields prefill the form; the handler sets Aborted or Successful for the raiser to
    /// read.
    /// </summary>
    public class OpenConnectToSv3ItemEventArgs : EventArgs
    {
        public string KelaCode;
        public string KelaTreatmentName;
        /// <summary>
        /// Journal SBID
        /// </summary>
        public int JournalId;
        public DateTime? VisitDate;
        public string ExaminationProvider;
        public DateTime? ExaminationDate;
        public string ExaminationLocation;
        public string AnalyzingUnitName;
        public bool AnalyzingUnitIsPublicProvider;
        public string AnalyzingUnitSfNumber;
        public bool? PrescriptionGivenInPrivateHealthcare;
        /// <summary>
        /// Generic id used for opening an exisitng sv3 form, with a Sv3TreatmentId for treatment.
        /// </summary>
        public int Sv3FormId;
        /// <summary>
        /// Generic id used for opening an exisitng sv3 form, with a Sv3FormId for reference.
        /// </summary>
        public int Sv3TreatmentId;
        public DateTime PrescriptionDate;
        public string EmployeeNameAndId;
        public string EmployeeName;
        public bool Aborted;
        public bool Successful;
    }
}
