using System;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.Infrastructure.Utils
{
    /// <summary>
    /// The constraint still admits non-enum structs; Enum.GetValues then throws ArgumentException
    /// at runtime.
    /// </summary>
    public static class EnumUtils<T> where T : struct, IConvertible
    {        
        public static List<T> GetEnumValues
        {
            get
            {
                // Each access builds a new list, so callers may modify it freely.
                return Enum.GetValues(typeof(T)).Cast<T>().ToList();
            }
        }       
    }
}
