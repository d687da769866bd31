/*
 * Like the missing-information case, but for a missing XML tag; it also passes code T99.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	public class MandatoryTagMissingException : FatalAndNegativeAppRecException
    {
        public MandatoryTagMissingException(string tagName) : base("A mandatory tag was missing in the xml: " + tagName, "T99")
        {

        }
	}
}
