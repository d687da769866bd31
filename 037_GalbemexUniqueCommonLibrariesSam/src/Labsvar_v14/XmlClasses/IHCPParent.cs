namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for IHCPParent.
    /// </summary>
    internal interface IHCPParent 
    {
        /// <summary>
        /// Gives access to the HCP.
        /// </summary>
        HCP hcp { get; set; }
    }	
}
