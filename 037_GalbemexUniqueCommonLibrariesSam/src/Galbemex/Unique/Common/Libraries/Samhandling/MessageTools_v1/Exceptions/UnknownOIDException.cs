/*
 * An internal exception whose two-argument form names the OID first, then the code; MessageCode
 * uses the one-argument form to list several OIDs at once.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class UnknownOIDException : ApplicationException
	{
        public UnknownOIDException(string OID, string code)
            : base(String.Format("Unknown OID [{0}] (code value [{1}])", OID, code))
		{

		}

        public UnknownOIDException(string message) : base(message)
        {

        }
	}
}
