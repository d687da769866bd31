using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	class InvalidTargetException : ApplicationException
    {
		/// <summary>
		/// The current target is of a type that implements none of the interfaces the call needs.
		/// </summary>
		public InvalidTargetException(Type target, params Type[] requested)
			: base("Invalid target " + (target == null ? "<no target>" : target.FullName) + "; expected one of: " + string.Join(", ", ToStringArray(requested)))
		{
		}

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
