/*
 * Declares an address that also implements IConvertToType; Type, County and Country are coded CS
 * values, while StreetAdr, PostalCode, City and Postbox are plain strings.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IAddress.
    /// </summary>
    public interface IAddress : IConvertToType
    {
        CS Type { get; set; }
        string StreetAdr { get; set; }
        string PostalCode { get; set; }
        string City { get; set; }
        string Postbox { get; set; }
        CS County { get; set; }
        CS Country { get; set; }
    }
}
