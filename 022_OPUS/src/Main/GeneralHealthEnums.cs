/*
 * Names the fixed numeric codes for health-declaration fields, the jaw a finding concerns, and the
 * answer state of a record message. Only integers are declared, so each code comes from its
 * explicit value or from its place in the order.
 */
namespace OPUS.Main
{
    public enum HealthField
    {
        None = 0,
        /// <summary>
        /// Members after Heart take implicit values counting up from 1, so Other ends at 43;
        /// inserting or reordering a member here shifts every later code in this run.
        /// </summary>
        Heart = 1,
        HighBloodPressure,
        Diabetes,
        Epilepsy,
        ImmunologicDisease,
        Hepatitis,
        FeverOfGout,
        EarsNoseThroat,
        MentalHealthProblems,
        HeadNeckRadiotherapy,
        NourishmentDiet,
        ComplicationAfterDentCare,
        SmokerSnuffUser,
        Asthma,
        Haemophilia,
        Dystopia,
        HIVAIDS,
        LungDisease,
        CerebralHaemmorhage,
        ParkinsonsDisease,
        Cancer,
        RheumaticDisease,
        OtherDisease,
        VisionDisorder,
        HearingDisorder,
        SpeechDisorder,
        MobilityDisorder,
        Penicillin,
        LocalAnaesthesia,
        PollenAllergy,
        FoodAllergy,
        NickelAllergy,
        LatexAllergy,
        OtherAllergy,
        BleedingGums,
        BadBreath,
        MouthWound,
        DryMouth,
        Bruxism,
        TenderBitingMuscles,
        ThumbSucker,
        MouthBreather,
        Other,

        /// <summary>
        /// Codes 44 to 52 have no member; the explicit values from here on keep the later fields
        /// fixed whatever changes above.
        /// </summary>
        NothingToObserve = 53,
        CaveFromFm = 54,
        FacialTrauma = 55,
        OrganTransplantationJointProsthesis = 56,
        KidneyDisease = 57,
        StomachAndIntestinalDisease = 58,
        AutoimmuneDisease = 59,
        NeurologicalDisease = 60,
        // Fields that 070's upgrade steps register in table HealthField (OpusUpdate.Updates1153To1234, .Updates1235To1316, .Updates2426To2501, in that order);
        // no other code gives them a value: theirs are new.
        LacksAntibiotics = 61,
        MatricesAndWoodwedges = 62,
        eroTop = 63,
        eroBottom = 64,
        BracketsBands = 65,
        HealthCostumer = 66,
        HealthRecord = 67,
        HealthAllergyPenicillin = 68,
        HealthAbdomen = 69,
        HealthBleedingDisorder = 70,
        ExternalCaveDate = 71
    }

    public enum Jaw
    {
        NoneJaw = 0,
        UpperJaw = 1,
        LowerJaw = 2,
        /// <summary>
        /// BothJaws equals UpperJaw plus LowerJaw (1 + 2 = 3), though the enum has no Flags
        /// attribute.
        /// </summary>
        BothJaws = 3
    }

    public enum RecordMessageType
    {
        /// <summary>
        /// NotAnswered is the zero, default value of an unset field.
        /// </summary>
        NotAnswered = 0,
        Yes = 1,
        No = 2
    }

}
