namespace Rallavik.Online.Infrastructure.Constants
{
    public static class SqlConstants
    {
        /// <summary>
        /// The T-SQL expression for an empty GUID
        /// </summary>
        public const string EmptyGuid = "0x0";
    }
}
