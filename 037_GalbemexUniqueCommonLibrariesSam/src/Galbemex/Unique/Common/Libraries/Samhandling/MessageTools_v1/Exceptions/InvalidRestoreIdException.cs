/*
 * An internal exception whose message names the restore id for which no target stack was saved.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class InvalidRestoreIdException : ApplicationException
	{
        public InvalidRestoreIdException(string restoreId) : base("No target stack was saved with the specified restore id. restoreId: " + restoreId)
		{

		}
	}
}
