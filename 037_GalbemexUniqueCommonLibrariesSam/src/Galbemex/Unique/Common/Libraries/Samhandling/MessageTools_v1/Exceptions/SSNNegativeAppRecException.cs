/*
 * A negative-receipt exception that passes the caller's message with receipt code E31 instead of
 * T99.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    public class SSNNegativeAppRecException : FatalAndNegativeAppRecException
    {
		public SSNNegativeAppRecException(string errorMessage) : base(errorMessage, "E31")
		{

		}
	}
}
