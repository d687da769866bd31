namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IIdent.
    /// </summary>
    public interface IIdent
    {
        string Id { get; set; }

        /// <summary>
        /// The code that tells how Id should be read.
        /// </summary>
        CV TypeId { get; set; }
    }
}
