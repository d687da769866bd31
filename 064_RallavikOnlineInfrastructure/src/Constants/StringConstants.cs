namespace Rallavik.Online.Infrastructure.Constants
{
    public static class StringConstants
    {
        /// <summary>
        /// Separators of the text forms that ToString writes and Parse reads: a date range joins its
        /// ends with '-', an available time joins its fields with '|'.
        /// </summary>
        public const char HyphenSeparator = '-';
        public const char PipeSeparator = '|';
    }
}
