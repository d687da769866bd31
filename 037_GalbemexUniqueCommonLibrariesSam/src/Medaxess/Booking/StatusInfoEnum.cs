/*
 * Maps Ok and Fail to the lowercase XML text ok and fail; Ok is 0, the enum's default.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.Booking
{
    /// <summary>
    /// Summary description for StatusInfoEnum.
    /// </summary>
    public enum StatusInfoEnum
    {
        [XmlEnum(Name = "ok")]
        Ok,

        [XmlEnum(Name = "fail")]
        Fail
    }
}
