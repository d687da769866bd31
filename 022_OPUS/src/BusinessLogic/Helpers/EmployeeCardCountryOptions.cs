using OPUS.Main;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Country-specific feature toggles for employee/business slips.
    /// </summary>
    public static class EmployeeCardCountryOptions
    {
        /// <summary>
        /// Defaults to false, so any field not set in Resolve stays off.
        /// </summary>
        public struct Options
        {
            public bool ShowHprFetch;
        }

        /// <summary>
        /// HPR fetch/search is offered only for Norway.
        /// </summary>
        public static Options Resolve(OpusCountry country)
        {
            // Every country other than Norway gets ShowHprFetch false.
            return new Options
            {
                ShowHprFetch = country == OpusCountry.Norway
            };
        }
    }
}
