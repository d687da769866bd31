/*
 * Plain data holder for an organization, with settable HerId, OrganizationName, ReshId and
 * SubunitNumber strings and no validation.
 */
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    /// <summary>
    /// Represends an organization in FM
    /// </summary>
    public class FMOrganization
    {
        #region Properties
        public string HerId {get; set; }
        public string OrganizationName {get; set; }
        public string ReshId {get; set; }
        public string SubunitNumber { get; set; }
        #endregion
    }
}
