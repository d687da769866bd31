namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses
{
	/// <summary>
	/// This struct refer to up-to-date schemas.
	/// </summary>
    public struct Declarations
    {
        /// <summary>
        /// Used as the XML namespace for the common-component schema, so changing it changes which
        /// documents match on read and write.
        /// </summary>
        public const string SchemaVersion = "http://www.kith.no/xmlstds/felleskomponent1";
    }
}
