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

namespace Rallavik.Online.Infrastructure.Utils
{
    public static class EnumUtils
    {
        /// <summary>
        /// Reads an enum value from its name or number, ignoring case; text that is neither throws
        /// ArgumentException.
        /// </summary>
        public static T ParseEnum<T>(string value) where T : struct
        {
            return (T)Enum.Parse(typeof(T), value, true);
        }
    }
}
