// frmMacro.GetNumberOfDuplicates: the (treatment list, treatment code) pair of a macro's
// treatment-list link, compared by value so that LINQ's group by finds the duplicate links.
using System.Collections.Generic;

namespace OPUS.UI.Main.TreatmentList
{
    public class TreatmentListKey<TList, TCode>
    {
        public TreatmentListKey(TList treatmentListGUID, TCode treatmentCodeID)
        {
            TreatmentListGUID = treatmentListGUID;
            TreatmentCode_ID = treatmentCodeID;
        }

        public TList TreatmentListGUID { get; private set; }
        public TCode TreatmentCode_ID { get; private set; }

        public override bool Equals(object obj)
        {
            var other = obj as TreatmentListKey<TList, TCode>;
            return other != null && EqualityComparer<TList>.Default.Equals(TreatmentListGUID, other.TreatmentListGUID)
                && EqualityComparer<TCode>.Default.Equals(TreatmentCode_ID, other.TreatmentCode_ID);
        }

        public override int GetHashCode()
        {
            return EqualityComparer<TList>.Default.GetHashCode(TreatmentListGUID) * 31 + EqualityComparer<TCode>.Default.GetHashCode(TreatmentCode_ID);
        }
    }
}
