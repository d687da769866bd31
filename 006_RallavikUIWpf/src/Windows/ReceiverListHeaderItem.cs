namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// A group header of the recipient list (RecieverItem's header constructor), the business and its enterprise with
    /// their numbers.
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
