/*
 * Holds values with no logic or JSON attributes, so serializers use the property names as written:
 * text fields, SfmGuid kept as a string, and two integers.
 */
namespace OPUS.BusinessLogic.Entities.SFM
{
    public class ProviderTokenInfo
    {
        public string Name { get; set; }

        public string HPR { get; set; }

        public string PID { get; set; }

        public int ActorId { get; set; }

        public string DisplayedName { get; set; }

        public string SfmGuid { get; set; }

        public string LoggedUserInfo { get; set; }

        public int EmployeeLicenseId { get; set; }
    }
}
