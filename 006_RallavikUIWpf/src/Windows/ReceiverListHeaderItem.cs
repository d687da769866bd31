namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Written from its caller (RecieverItem's header constructor): a group header of the recipient list, the business and
    /// its enterprise with their numbers.
    /// </summary>
    public class ReceiverListHeaderItem
    {
        public string CompanyName { get; set; }
        public string EnterpriseName { get; set; }
        public string BusinessActorId { get; set; }
        public string EnterpriseId { get; set; }
        public string BusinessOrganizationNumber { get; set; }
        public string EnterpriseOrganizationNumber { get; set; }
    }
}
