/*
 * Plain data holder for one radiographic request: ids, exam text, modality details, scheduled time
 * and accession number, with a derived caret-joined service id.
 */
using System;

namespace OPUS.UI.Main
{
    public class RadiograhicRequestData
    {
        public int Id;
        public int ActorId;
        public string ExamOBR4Field_1;
        public string ExamOBR4Field_2;
        public string ExamDescription;
        public string DicomModality;
        public string ModalityCode;
        public string ModalityDescription;
        public DateTime Sheduled;
        public String AccessionNumber;

        /// <summary>
        /// Joins the two exam fields with a caret, e.g. "A" and "B" give "A^B"; a null part
        /// concatenates as empty, so two nulls give "^".
        /// </summary>
        public string UniversalServiceId { get { return ExamOBR4Field_1 + "^" + ExamOBR4Field_2; } }
    }
}
