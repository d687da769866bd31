// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities
{
    public enum HprConfigurationState
    {
        Configured = 1,
        NotConfigured = 2,
        Incomplete = 3,
        Invalid = 4
    }
}
