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
        PsychologistPlannedCompletedTreatment = 12,

        // Names that 032's record-text screen (RecordTextUI, RecordTextData, GridHandler: three other versions) reads.
        // Undefined is no kind (None); the categories have no other code gives a value: the next free ones, new.
        Undefined = None,
        General = 13,
        Orthodonti = 14,
        Diagnostics = 15,
        Surgery = 16,
        Periodontitt = 17,
        Snt = 18,
        RealFagomraadet = 19,
        Motiv = 20,
        Katekis = 21,
        Fusk = 22,
        SLT = 23,
        Plastbaand = 24,
        Treat = 25,
        Correct = 26,
        OrthoTreat = 27,
        Anamnes = 28,
        Filling = 29,
        Order = 30,
        ALL = 31,
        PERIO = 32,
        DIAGNOSE = 33,
        ENDO = 34,
        FINDINGS = 35,
        PROCEDURE_CODE = 36,
        MATERIAL = 37,
        EVENTS = 38,
        FORMATTTEK = 39,
        TEMPLATE_CATEGORY = 40,
        FixedAssets = 41,
        Goods = 42
    };
}
