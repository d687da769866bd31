/*
 * A plain Exception whose message quotes the komponentId that matched no node.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    public class UnknownKomponentIdException : Exception
    {
        public UnknownKomponentIdException(string komponentId) : base("No node with the komponentId \"" + komponentId + "\" exists.")
        {
        }
    }
}
