using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class InvalidTargetException : ApplicationException
    {
		/// <summary>
		/// A null or empty array becomes a single placeholder entry, so the joined output is never
		/// empty.
		/// </summary>
		private static string[] ToStringArray(Type[] array)
		{
			if(array == null || array.Length == 0) return new string[] {"<no interface requested>"};

			string[] retVal = new string[array.Length];

            for(int i = 0; i < array.Length; i++)
            {
                retVal[i] = array[i].FullName;
            }

			return retVal;
		}
	}
}
