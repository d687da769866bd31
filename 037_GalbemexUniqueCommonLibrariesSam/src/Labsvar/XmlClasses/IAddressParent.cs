namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IAddressParent.
    /// </summary>
    internal interface IAddressParent 
    {
        /// <summary>
        /// Labsvar parents hold the concrete Address type rather than an interface.
        /// </summary>
        Address Address { get; set; }
    }	
}
