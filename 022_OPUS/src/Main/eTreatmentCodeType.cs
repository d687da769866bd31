using System;

namespace OPUS.Main
{
    /// <summary>
    /// Psychologist kinds 11 and 12 come after ExaminationProtocol; new kinds need unused numbers
    /// to keep stored values valid.
    /// </summary>
    [Serializable]
    public enum eTreatmentCodeType
    {
        None = 0,
        CompletedTreatment = 1,
        DiagnosisTreatment = 2,
        FindingsTreatment = 3,
        OrthoDiagnosisTreatment = 4,
        OrthoPlannedCompletedTreatment = 5,
        TherapyTreatment = 6,
        Technician = 7,
        PreviousTreatment = 8,
        CostEstimation = 9,
        ExaminationProtocol = 10,

        PsychologistDiagnosisTreatment = 11,
        PsychologistPlannedCompletedTreatment = 12
    };
}
