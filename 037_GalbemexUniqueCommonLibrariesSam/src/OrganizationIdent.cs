namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
{
    /// <summary>
    /// Plain pair of an identifier and its type code; neither property is checked or defaulted, so
    /// both may be null.
    /// </summary>
    public class OrganizationIdent
    {
        #region Description

        // This is the organization value, e.g. organization number
        public string IdentValue { get; set; }

        // This is the type of the organization value, e.g. a code value that means Organization number
        public string TypeId { get; set; }
        #endregion
    }
}
