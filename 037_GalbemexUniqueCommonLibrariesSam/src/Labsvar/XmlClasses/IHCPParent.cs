namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IHCPParent.
    /// </summary>
    internal interface IHCPParent 
    {
        /// <summary>
        /// Gives access to the HCP element.
        /// </summary>
        HCP hcp { get; set; }
    }	
}
