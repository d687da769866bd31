/*
 * Prefixes the file or resource name with a fixed text; the second constructor keeps the
 * underlying failure, such as a deserialization error, as InnerException.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
    public class InvalidKodeverkFileException : ApplicationException
    {
		public InvalidKodeverkFileException(string filename): base("Invalid kodeverk file, filename: " + filename)
		{
			
		}

	    public InvalidKodeverkFileException(string filename, Exception innerException)
            : base("Invalid kodeverk file, filename: " + filename, innerException)
	    {
	        
	    }
    }
}
