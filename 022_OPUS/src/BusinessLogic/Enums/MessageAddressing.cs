// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum MessageAddressing
    {
        Private = 1,
        Service = 2,
        Original = 3,
        // 006's frmRemittanceConnection: a referral with no service HER id goes to an organisation, business and provider,
        // the addressing RemittanceToolTips calls Private (another version's name of the same)
        Organization = Private
    }
}
