using System;

namespace OPUS.Main
{
    /// <summary>
    /// Aliases share values 2 and 4; a switch may use only one name from each pair.
    /// </summary>
    [Serializable]
    public enum eSpecialFunctionUpdateOption
    {
        ConnectToAll = 1,
        ConnectToEnterprise = 2,
        ConnectToOrganization = 2,
        ConnectToBusiness = 3,
        ConnectToEmployee = 4,
        ConnectToProvider = 4,
        ExcludeTreatmentCodeUpdate = 5,
        DoNotDeleteExtractedSource = 6,
        // The options 070's upgrade steps pass to Supply's special functions (another version's names; no other code
        // gives a value, they go nowhere but to Supply): the next free values. Those that add only the rows the
        // database lacks, those that fill only empty values, and the run modes (the DB tool runs without a dialog:
        // the modes update all).
        Add = 7,
        Insert = 8,
        CreateIfNeeded = 9,
        kAddNonExistingTreatmentRows = 10,
        AddMissingPatientSocialInsurances = 11,
        UpdateEmptyValues = 12,
        Update = 13,
        DoUpdate = Update,
        Save = 14,
        All = 15,
        AllOptions = All,
        OnlySE = 16,
        Single = 17,
        Search = 18,
        Modal = 19,
        AskUser = 20,
        NotSilent = 21,
        SetToReadOnly = 22,
        redundantUpdate = 23,
        Ajourhold = 24,
        SocialInsurance = 25,
        TreatmentCodes = 26,
        ManipulateDatabase = 27,
        ChangeReferenceToStandarized = 28,
        BothUpdateWithoutStructuralChanges = 29,
        UpdateMaterialExpenseRemoval = 30,
        UpdateExistingSocialInsuranceInformation = 31,
        // frmUser's restore of the default user groups (replace those of the current database): the next free value.
        CurrentDBReplaceAll = 32
    };
}
