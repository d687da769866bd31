/*
 * Declares a URL-like value, convertible through IConvertToType, that carries its content in the
 * single string V.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IUrl.
    /// </summary>
    public interface IUrl : IConvertToType
    {
        string V { get; set; }
    }
}
