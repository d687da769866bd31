/*
 * An internal negative-receipt exception that takes the caller's message as is, with receipt code
 * T99.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class MissingMsgHeadContentException : FatalAndNegativeAppRecException
    {
		public MissingMsgHeadContentException(string errorMessage) : base(errorMessage, "T99")
		{

		}
	}
}
