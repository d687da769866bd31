namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IAddressParent.
    /// </summary>
    internal interface IAddressParent
    {
        IAddress Address { get; set; }

        /// <summary>
        /// Creates the address. Whether it also sets Address depends on the implementer.
        /// </summary>
        IAddress CreateAddress();
    }
}
