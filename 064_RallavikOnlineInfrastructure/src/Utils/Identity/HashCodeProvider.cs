namespace Rallavik.Online.Infrastructure.Utils.Identity
{
    /// <summary>
    /// Hash code provider.
    /// </summary>
    internal static class HashCodeProvider
    {
        /// <summary>
        /// Provides hash code.
        /// </summary>
        /// <param name="args">Set of arguments.</param>
        /// <returns>Hash code.</returns>
        public static int GetHashCode(params object[] args)
        {
            const int m = 59; //Prime number
            var hash = 17;

            // Argument order changes the result, and every argument must be non-null.
            foreach (var item in args)
                hash = hash * m + item.GetHashCode();

            return hash;
        }
    }
}
