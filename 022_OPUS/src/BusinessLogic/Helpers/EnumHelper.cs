// For the special-condition parsers of OPUS.General.Xml: parses an enum member by name; an empty or unknown name
// gives null.
using System;

namespace OPUS.BusinessLogic.Helpers
{
    public static class EnumHelper
    {
        public static T? Parse<T>(string name) where T : struct
        {
            T value;
            if (string.IsNullOrWhiteSpace(name) || !Enum.TryParse(name.Trim(), true, out value) || !Enum.IsDefined(typeof(T), value))
                return null;
            return value;
        }
    }
}
