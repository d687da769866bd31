namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IPersonParent.
    /// </summary>
    public interface IPersonParent
    {
        IPerson Person { get; set; }

        /// <summary>
        /// Creates the person element.
        /// </summary>
        IPerson CreatePerson();
    }
}
