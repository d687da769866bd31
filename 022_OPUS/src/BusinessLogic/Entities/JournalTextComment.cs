// For JournalController.InsertJournalTextComment, the add-comment window: a text comment written into the journal
// right after the row it refers to.
using System;
using System.Data;

namespace OPUS.BusinessLogic.Entities
{
    public class JournalTextComment
    {
        /// <summary>
        /// Takes the patient, code, status and date of the referenced journal row.
        /// </summary>
        public JournalTextComment(DataRow referenceRow)
        {
            ReferenceID = Convert.ToInt32(referenceRow["ID"]);
            Pid = Convert.ToInt32(referenceRow["PID"]);
            Code = Convert.ToInt32(referenceRow["Kode"]);
            Status = Convert.ToString(referenceRow["Status"]);
            OriginalText = Convert.ToString(referenceRow["Tekst"]);
            OriginalDate = Convert.ToDateTime(referenceRow["Dato"]);
        }

        public int ReferenceID { get; private set; }
        public int Pid { get; private set; }
        public int Code { get; private set; }
        public string Status { get; private set; }
        public string OriginalText { get; private set; }
        public DateTime OriginalDate { get; private set; }
        public string TextComment { get; set; }

        public string FormattedTextComment
        {
            get { return TextComment ?? ""; }
        }

        /// <summary>
        /// The comment is dated one second after the row it refers to, so it sorts right after it.
        /// </summary>
        public DateTime OriginalDatePlusOneSec
        {
            get { return OriginalDate.AddSeconds(1); }
        }
    }
}
