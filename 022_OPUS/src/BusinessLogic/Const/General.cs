/*
 * Process-wide flags: IsRelease and IsReleasePayEx are fixed at true, while SwedenHD2025MinDate
 * and UseFM are mutable statics that all code shares.
 */
using System;

namespace OPUS.BusinessLogic.Const
{
    public class General
    {
        public General()
        {
        }

        public static readonly bool IsRelease = true;
        public static readonly bool IsReleasePayEx = true;
        public static DateTime? SwedenHD2025MinDate;
        public static bool UseFM = false;
    }
}
