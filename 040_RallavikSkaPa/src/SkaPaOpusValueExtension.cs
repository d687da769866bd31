using System;
using System.Linq;

namespace Rallavik.SkaPa
{
    /// <summary>
    /// Translates a practice (Opus) code into the registry (SkaPa) code of the enum member whose
    /// SkaPaOpusValue attribute carries it. A code that no member carries gives "", which the row
    /// writer turns into "-2".
    /// </summary>
    public static class SkaPaOpusValueExtension
    {
        public static string GetSkaPaValueFromOpusValue<TEnum>(this string opusValue, string opusValue2 = null) where TEnum : struct
        {
            var attribute = FindAttribute<TEnum>(opusValue, opusValue2);
            return attribute == null ? "" : attribute.SkaPaValue;
        }

        public static string GetDescriptionFromOpusValue<TEnum>(this string opusValue, string opusValue2 = null) where TEnum : struct
        {
            var attribute = FindAttribute<TEnum>(opusValue, opusValue2);
            return attribute == null ? "" : attribute.Description;
        }

        /// <summary>
        /// A member with a second Opus code matches only when that code is given and equal.
        /// </summary>
        private static SkaPaOpusValueAttribute FindAttribute<TEnum>(string opusValue, string opusValue2) where TEnum : struct
        {
            return Enum.GetValues(typeof(TEnum)).Cast<Enum>()
                .Select(value => value.GetAttribute<SkaPaOpusValueAttribute>())
                .FirstOrDefault(attribute => attribute != null && attribute.OpusValue == opusValue
                    && (attribute.OpusValue2 == null || attribute.OpusValue2 == opusValue2));
        }
    }
}
