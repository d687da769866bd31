namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for IAddressParent.
    /// </summary>
    internal interface IAddressParent 
    {
        /// <summary>
        /// Gives access to the concrete Address.
        /// </summary>
        Address Address { get; set; }
    }	
}
