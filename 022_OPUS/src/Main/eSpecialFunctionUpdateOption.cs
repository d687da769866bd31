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
        DoNotDeleteExtractedSource = 6
    };
}
