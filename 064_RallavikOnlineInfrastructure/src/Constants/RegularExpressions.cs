using System.Text.RegularExpressions;

namespace Rallavik.Online.Infrastructure.Constants
{
    public static class RegularExpressions
    {
        /// <summary>
        /// A {token} placeholder in a media text; group 1 is the token name.
        /// </summary>
        public static readonly Regex PlaceHolderRegex = new Regex(@"\{(\w+)\}", RegexOptions.Compiled);
    }
}
