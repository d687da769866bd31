/*
 * Holds a treatment Guid, treatment code id and treatment number as one value type.
 */
using System;

namespace OPUS.BusinessLogic.Structs
{
    public struct MacroTreatmentData
    {
        public Guid Treatment_GUID;
        public int TreatmentCodeID;
        public int TreatmentNumber;
        /// <summary>
        /// Maps guid, code and number in that order onto the three public fields.
        /// </summary>
        public MacroTreatmentData(Guid guid, int code, int number)
        {
            this.Treatment_GUID = guid;
            this.TreatmentCodeID = code;
            this.TreatmentNumber = number;
        }
    }
}
