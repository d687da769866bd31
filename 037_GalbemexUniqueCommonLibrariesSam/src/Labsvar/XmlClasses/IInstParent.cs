namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IInstParent.
    /// </summary>
    internal interface IInstParent 
    {
        /// <summary>
        /// Gives access to the Inst element.
        /// </summary>
        Inst inst { get; set; }
    }	
}
