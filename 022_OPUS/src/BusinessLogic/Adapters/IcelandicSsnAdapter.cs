using System;

namespace OPUS.BusinessLogic.Adapters
{
    public static class IcelandicSsnAdapter
    {
        /// <summary>
        /// Creates an formatted ssn used internally
        /// </summary>
        /// <param name="inputSsn">The original Icelandic ssn string</param>
        /// <returns></returns>
        public static string CreateFormattedSsn(string inputSsn)
        {
            // Null, empty and whitespace-only input are rejected.
            if (String.IsNullOrWhiteSpace(inputSsn))
                throw new ArgumentException("An empty ssn is not valid", "inputSsn");

            // Trims and removes every hyphen. For example, " 120160-3389 " becomes "1201603389".
            // No length or digit check is made.
            return inputSsn.Trim().Replace("-", "");
        }
    }
}
