/*
 * An ApplicationException carrying only the caller's message, with no extra state.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    public class InvalidConfigurationException : ApplicationException
    {
        public InvalidConfigurationException(string error) : base(error)
        {}
    }
}
