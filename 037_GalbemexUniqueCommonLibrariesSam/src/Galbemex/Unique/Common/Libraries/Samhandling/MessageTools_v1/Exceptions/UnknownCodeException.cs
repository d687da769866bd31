/*
 * An internal exception whose two-argument form puts the code value before the OID in its message,
 * as raised by MessageCode.GetCV for a missing code.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class UnknownCodeException : ApplicationException
	{
        public UnknownCodeException(string OID, string code)
            : base(String.Format("Requested an unknown code value [{0}], (OID [{1}])", code, OID))
		{

        }

        public UnknownCodeException(string message) : base(message)
        {

        }
	}
}
