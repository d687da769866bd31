/*
 * Answers whether a herId belongs to a service by trimming it and asking TbaFetcher. UseTba
 * returns true unconditionally, so every call reaches the fetcher, and herId must be non-null.
 */
using System;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Helpers
{
    public static class TbaHelper
    {
        private static bool _useTbaSweden;

        public static void InitializeSweden(bool useTbaSweden)
        {
            _useTbaSweden = useTbaSweden;
        }

        public static bool IsServiceHerId(string herId)
        {
            if (UseTba())
            {
                TbaFetcher fet = new TbaFetcher();
                return fet.IsServiceHerId(herId.Trim());
            }

            return false;
        }

        public static bool UseTba()
        {
            return true;
        }
    }
}
