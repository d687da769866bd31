// One EEA/migration document of a patient (NoPatientEeaDocument row), as the foreign social security presenter and
// its accessor use it.
using System;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Entities
{
    public class EeaDocument
    {
        public int DocumentID { get; set; }
        public int PatientID { get; set; }
        public string NationCode { get; set; }
        public string DocumentTypeCode { get; set; }
        public string EeaId { get; set; }
        public string EeaCardId { get; set; }
        public string InstitutionName { get; set; }
        public string InstitutionNo { get; set; }
        public DateTime? ValidFrom { get; set; }
        public DateTime? ValidTo { get; set; }
        public DateTime? IssueDate { get; set; }
        public EeaDocumentState State { get; set; }
        public int RegisteredByID { get; set; }
        public string RegisteredByName { get; set; }
        public DateTime RegisteredDate { get; set; }
        public int? ChangedByID { get; set; }
        public DateTime? ChangedDate { get; set; }
        public byte[] Timestamp { get; set; }

        /// <summary>
        /// A copy to edit; saving the copy leaves the listed original untouched until the list is
        /// read again.
        /// </summary>
        public EeaDocument Clone()
        {
            return (EeaDocument)MemberwiseClone();
        }
    }
}
