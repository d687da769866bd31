/*
 * A plain Exception subclass with the three usual constructors and no extra state of its own.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	public class DateConvertionException : Exception
	{
		public DateConvertionException() 
		{

		}

		public DateConvertionException(string message):base(message)
		{

		}

		public DateConvertionException(string message, Exception inner):base(message, inner)
		{
			
		}
	}
}
