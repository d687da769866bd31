namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for ITeleCom.
    /// </summary>
    public interface ITeleCom
    {	
        CS TypeTelecom { get; set; }

        IUrl TeleAddress { get; set; }

        /// <summary>
        /// Creates the URL used for TeleAddress.
        /// </summary>
        IUrl CreateUrl();
    }
}
