/*
 * Builds the CV and CS code objects used in Kith messages from a code and its display text. Only
 * the CV form also records a code system, taken from MessageCode.GetFullOID("9077").
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    internal class MessageHelper
    {
        public static CV GetAtcCV(string code, string text)
        {
            return new CV { __V = code, __DN = text, __S = MessageCode.GetFullOID("9077") };
        }

        public static CS GetAtcCS(string code, string text)
        {
            return new CS { __V = code, __DN = text };
        }
    }
}
