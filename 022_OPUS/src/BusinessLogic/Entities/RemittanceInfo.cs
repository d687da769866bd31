/*
 * Carries a message's patient, receiving and referring parties, clinical text, diagnoses, and
 * service request and report header fields. The constructor taking a Remittance builds a new
 * instance from an existing one. It swaps the receiver and referring sides, stamps new report
 * dates and keeps the original request fields. RemapServReq can later refresh only those request
 * fields from another remittance. PatientSSN is normalised on read, and the constructor relies on
 * that when it falls back to the patient number.
 */
using System;
using OPUS.BusinessLogic.Entities;
using System.Collections.ObjectModel;

namespace OPUS.BusinessLogic.Entities
{
    public class RemittanceInfo
    {
        /// <summary>
        /// Backing store for PatientSSN; it keeps the raw value, hyphens included, and the getter
        /// does the normalising.
        /// </summary>
        private string _patientSSN;
        /// <summary>
        /// Leaves every property at its default, so collections such as Diagnosis and
        /// CopyRecipients stay null until assigned.
        /// </summary>
        public RemittanceInfo()
        { 
        }

        /// <summary>
        /// Reads most values from rem.RemittanceInfo and the clinical text and lists from rem
        /// itself. So rem, rem.RemittanceInfo and rem.Diagnosis must all be non-null.
        /// </summary>
        public RemittanceInfo(Remittance rem)
        {
            PatientAddress1 = rem.RemittanceInfo.PatientAddress1;
            PatientAddress2 = rem.RemittanceInfo.PatientAddress2;
            PatientCity = rem.RemittanceInfo.PatientCity;
            PatientMunicipalityCode = rem.RemittanceInfo.PatientMunicipalityCode;
            PatientName = rem.RemittanceInfo.PatientName;
            PatientPhone = rem.RemittanceInfo.PatientPhone;
            PatientPhone2 = rem.RemittanceInfo.PatientPhone2;
            PatientPostcode = rem.RemittanceInfo.PatientPostcode;
            PatientSSN = rem.RemittanceInfo.PatientSSN;
            PatientSex =  rem.RemittanceInfo.PatientSex;
            PatientNumberType = rem.RemittanceInfo.PatientNumberType;
            PatientNumber = rem.RemittanceInfo.PatientNumber;

            // The check goes through the PatientSSN getter, so a null source value reads as empty.
            // A null or blank SSN with patient number "12345" leaves PatientSSN as "12345".
            if (string.IsNullOrWhiteSpace(PatientSSN))
            {
                PatientSSN = PatientNumber;
            }

            // The source's department, institution, service, referring treater and referring
            // student fields fill this object's Receiver* fields. From DepartmentName onward, the
            // source's Receiver* fields fill the plain and Referring* fields, so the two sides
            // trade places.
            ReciverDepartmentName = rem.RemittanceInfo.DepartmentName;
            ReciverDepartmentHerId = rem.RemittanceInfo.DepartmentHerId;
            ReceiverDepartmentTypeId = rem.RemittanceInfo.DepartmentTypeId;
            ReciverInstName =  rem.RemittanceInfo.InstName;
            ReciverInstNumber = rem.RemittanceInfo.InstNumber;
            ReceiverTreaterName = rem.RemittanceInfo.ReferringTreaterName;
            ReceiverTreaterId = rem.RemittanceInfo.ReferringTreaterId;
            ReceiverTreaterTypeId = rem.RemittanceInfo.ReferringTreaterTypeId;
            ReceiverDepartmentActorID = rem.RemittanceInfo.DepartmentActorId;

            RecieverTreaterEmployeeNumber = rem.RemittanceInfo.ReferringTreaterEmployeeNumber;
            RecieverTreaterTitle = rem.RemittanceInfo.ReferringTreaterTitle;

            RecieverStudentName = rem.RemittanceInfo.ReferringStudentName;
            RecieverStudentTitle = rem.RemittanceInfo.ReferringStudentTitle;
            RecieverStudentEmployeeNumber = rem.RemittanceInfo.ReferringStudentEmployeeNumber;
            RecieverStudentActorId = rem.RemittanceInfo.ReferringStudentActorId;
            RecieverStudentEmail = rem.RemittanceInfo.ReferringStudentEmail;

            ReceiverIsService = rem.RemittanceInfo.IsService;
            ReceiverServiceName = rem.RemittanceInfo.ServiceName;
            ReceiverServiceHerIdNumber = rem.RemittanceInfo.ServiceHerIdNumber;

            DepartmentName = rem.RemittanceInfo.ReciverDepartmentName;
            DepartmentHerId = rem.RemittanceInfo.ReciverDepartmentHerId;
            DepartmentActorId = rem.RemittanceInfo.ReceiverDepartmentActorID;
            InstName = rem.RemittanceInfo.ReciverInstName;
            InstNumber = rem.RemittanceInfo.ReciverInstNumber;

            // InstActorId is copied straight across rather than swapped, while InstName and
            // InstNumber come from the source's receiver side.
            InstActorId = rem.RemittanceInfo.InstActorId;
            IsService = rem.RemittanceInfo.ReceiverIsService;
            ServiceName = rem.RemittanceInfo.ReceiverServiceName;
            ServiceHerIdNumber = rem.RemittanceInfo.ReceiverServiceHerIdNumber;
            ReferringTreaterName = rem.RemittanceInfo.ReceiverTreaterName;
            ReferringTreaterHerId = rem.RemittanceInfo.ReceiverTreaterId;
            // The type is fixed to the literal "HER", whatever the source's ReceiverTreaterTypeId
            // holds.
            ReferringTreaterTypeId = "HER";

            ReferringTreaterTitle = rem.RemittanceInfo.RecieverTreaterTitle;
            ReferringTreaterEmployeeNumber = rem.RemittanceInfo.RecieverTreaterEmployeeNumber;
            // ResponsibleTreaterName is copied unswapped; the responsible treater's title and
            // phone are not set here and stay null.
            ResponsibleTreaterName = rem.RemittanceInfo.ResponsibleTreaterName;

            Cave = rem.Cave;
            CurrentProblem = rem.CurrentProblem;
            EarlierDiseases = rem.EarlierDiseases;
            Family = rem.Family;
            Pharmaceuticals = rem.Pharmaceuticals;
            WhishedTreatment = rem.WishedTreatment;
            FindingsDesc = rem.Findings;
            Priority = rem.RemittancePriority;
            // Diagnosis, Pharmaceuticals and later CopyRecipients are reference-type collections.
            // Assigning them shares the same instances with the source, so edits to one show in
            // the other.
            this.Diagnosis = rem.Diagnosis;
            TreatmentFee = rem.RemittanceInfo.TreatmentFee;
            // Both report dates take the local clock time at construction, and the report
            // description starts as a copy of the request's description.
            ServRprt_ApprDate = DateTime.Now;
            ServRprt_IssueDate = DateTime.Now;
            ServRprt_MsgDescr = rem.RemittanceInfo.ServReq_MsgDescr;

            // The request fields are carried over unchanged; RemapServReq rewrites exactly these
            // five fields.
            ServReq_ServType = rem.RemittanceInfo.ServReq_ServType;
            ServReq_ID = rem.RemittanceInfo.ServReq_ID;
            ServReq_IssueDate = rem.RemittanceInfo.ServReq_IssueDate;
            ServReq_MsgDescr = rem.RemittanceInfo.ServReq_MsgDescr;
            ServReq_MsgDescrDN = rem.RemittanceInfo.ServReq_MsgDescrDN;
            FastLegeHPR = rem.RemittanceInfo.FastLegeHPR;
            FastLegeName = rem.RemittanceInfo.FastLegeName;

            // The first diagnosis's code becomes MainConceptCode only when at least one diagnosis
            // exists; with an empty list it stays null.
            if (rem.Diagnosis.Count > 0)
            {
                MainConceptCode = rem.Diagnosis[0].Code;
            }
            CopyRecipients = rem.RemittanceInfo.CopyRecipients;
        }


        /// <summary>
        /// Overwrites only the five ServReq_* fields from the given remittance and leaves patient,
        /// party and report data untouched. remittance.RemittanceInfo must be non-null.
        /// </summary>
        public void RemapServReq(Remittance remittance)
        {
            ServReq_ServType = remittance.RemittanceInfo.ServReq_ServType;
            ServReq_ID = remittance.RemittanceInfo.ServReq_ID;
            ServReq_IssueDate = remittance.RemittanceInfo.ServReq_IssueDate;
            ServReq_MsgDescr = remittance.RemittanceInfo.ServReq_MsgDescr;
            ServReq_MsgDescrDN = remittance.RemittanceInfo.ServReq_MsgDescrDN;
        }

        public string ReciverInstName { get; set; }
        public string ReciverInstNumber { get; set; }
        /// <summary>
        /// Not filled by the Remittance constructor, so it stays null unless set elsewhere.
        /// </summary>
        public string ReciverInstTypeId { get; set; }
        public string ReciverDepartmentName { get; set; }
        public string ReciverDepartmentHerId { get; set; }
        public string ReceiverDepartmentTypeId { get; set; }
        public string ReceiverDepartmentActorID { get; set; }
        public bool ReceiverIsService { get; set; }
        public string ReceiverServiceName { get; set; }
        public string ReceiverServiceHerIdNumber { get; set; }
        public string ReceiverTreaterName { get; set; }
        public string ReceiverTreaterId { get; set; }
        public string ReceiverTreaterTypeId { get; set; }
        public string RecieverTreaterTitle { get; set; }
        public string RecieverTreaterEmployeeNumber { get; set; }
        public string RecieverStudentName { get; set; }
        public string RecieverStudentTitle { get; set; }
        public string RecieverStudentEmployeeNumber { get; set; }
        public string RecieverStudentActorId { get; set; }
        public string RecieverStudentEmail { get; set; }

        /// <summary>
        /// Not trimmed, unlike ReferingTreaterKiName, so a null title gives a result that starts
        /// with a space.
        /// </summary>
        public string RecievingTreaterKiName
        {
            get{
                return RecieverTreaterTitle + " " + ReceiverTreaterName;
            }
        }

        public string PatientName { get; set; }
        public string PatientNumber { get; set; }
        public string PatientNumberType { get; set; }
        public string PatientAddress1 { get; set; }
        public string PatientAddress2 { get; set; }
        public string PatientPostcode { get; set; }
        public string PatientMunicipalityCode { get; set; }
        public string PatientCity { get; set; }
        public string PatientPhone { get; set; }
        public string PatientPhone2 { get; set; }
        public string PatientSex { get; set; } 
        public string InstName { get; set; }
        public string InstNumber { get; set; }
        public string InstTypeId { get; set; }
        public int InstActorId { get; set; }
        public string DepartmentName { get; set; }
        public string DepartmentHerId { get; set; }
        public string DepartmentActorId { get; set; }
        public string DepartmentTypeId { get; set; }
        public bool IsService { get; set; }
        public string ServiceName { get; set; }
        public string ServiceHerIdNumber { get; set; }
        public string ReferringTreaterName { get; set; }
        public string ReferringTreaterTitle { get; set; }
        public string ReferringTreaterPhone { get; set; }
        public string ReferringTreaterHerId { get; set; }
        public string ReferringTreaterId { get; set; }
        public string ReferringTreaterTypeId { get; set; }
        public string ReferringStudentName { get; set; }
        public string ReferringStudentTitle { get; set; }
        public string ReferringStudentEmployeeNumber { get; set; }
        public string ReferringStudentActorId { get; set; }
        public string ReferringStudentEmail { get; set; }

        public string ReferingTreaterKiName
        {
            get {
                // Trimmed so a missing title or name leaves no stray space; title "Dr" with a null
                // name gives "Dr".
                return (ReferringTreaterTitle + " " + ReferringTreaterName).Trim();
            }
        }
        public string ReferringTreaterEmployeeNumber { get; set; }
        public string ResponsibleTreaterName { get; set; }
        public string ResponsibleTreaterTitle { get; set; }
        public string ResponsibleTreaterPhone { get; set; }

        public string MainConceptCode {get; set; }
        public Collection<Diagnosis> Diagnosis { get; set; }
        public ObservableCollection<MessageRecipients> CopyRecipients { get; set; }
        public ObservableCollection<Attachements> ListOfAttachements { get; set; }
        public bool? HasAttachments { get; set; }
        public string Cave { get; set; }
        public string CurrentProblem { get; set; }
        public string WhishedTreatment { get; set; }
        public Collection<Medication> Pharmaceuticals { get; set; } 
        public string FindingsDesc { get; set; }
        public string Family { get; set; }
        public string EarlierDiseases { get; set; }
        public string Priority { get; set; }

        public string ServReq_ServType { get; set; }
        public DateTime ServReq_IssueDate { get; set; }
        public string ServReq_MsgDescr { get; set; }
        public string ServReq_MsgDescrDN { get; set; }
        public string ServReq_ID { get; set; }

        public string ServRprt_ServType { get; set; }
        public DateTime ServRprt_IssueDate { get; set; }
        public DateTime ServRprt_ApprDate { get; set; }
        public string ServRprt_Status { get; set; }
        public string ServRprt_StatusDN { get; set; }
        public string ServRprt_MsgDescr { get; set; }
        public string ServRprt_ServProvId { get; set; }

        public string FastLegeName { get; set; }
        public string FastLegeHPR { get; set; }
        public string OriginalRemittacne_ServReq_ID { get; set; }
        public decimal TreatmentFee { get; set; }
        /// <summary>
        /// Reads return "" instead of null and drop every hyphen, so a stored "123-456" reads as
        /// "123456".
        /// </summary>
        public string PatientSSN
        {
            get
            {
                if (_patientSSN == null)
                {
                    return "";
                }
                else
                {
                    return _patientSSN.Replace("-", "");
                }
            }
            set
            {
                // The setter stores the value as given, so hyphens survive until read and
                // whitespace is never removed.
                _patientSSN = value;
            }
        }
    }
}
