/*
 * MessageCode raises this when two embedded code-list resources resolve to the same full OID; the
 * message names that OID.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    internal class OIDAlreadyExistException : ApplicationException
    {
        public OIDAlreadyExistException(string OID) : base("The OID already exist and was probably added by another message codes file, OID: " + OID)
        {
            
        }
    }
}
