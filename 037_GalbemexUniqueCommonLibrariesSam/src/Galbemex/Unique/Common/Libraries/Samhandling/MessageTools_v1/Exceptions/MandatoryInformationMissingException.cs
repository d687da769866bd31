/*
 * A fatal negative-receipt exception naming the missing information, which always passes receipt
 * code T99.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	public class MandatoryInformationMissingException : FatalAndNegativeAppRecException
    {
		public MandatoryInformationMissingException(string infoName) : base("Mandatory information was missing from the message: " + infoName, "T99")
		{

		}
	}
}
