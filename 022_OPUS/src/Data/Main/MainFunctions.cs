/*
 * Treats an int as a set of bit flags, in which each eSpeciality or eFiSpeciality value is
 * expected to be one power of two. For each of the two enum types there is a membership test and a
 * set/clear update. The Set methods call the matching Has method first, so the enum value is added
 * or subtracted only when membership actually changes.
 */
using System;
using OPUS.General;
using OPUS.Main;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Summary description for MainFunctions
    /// </summary>
    public class MainFunctions
    {
        #region Constructor
        public MainFunctions()
        {
        }
        #endregion
        #region Static functions
        /// <summary>
        /// Walks bits 15 down to 0. iTest starts at 2^15 and halves each step; a quotient of
        /// exactly 1 marks a set bit, which is then subtracted so that lower bits are tested on the
        /// remainder. Example: speciality 5 with enum 4 gives 5/4 = 1 at iTest 4, and 2^2 equals 4,
        /// so the result is true. Zero, negative values and values of 65536 or more return false.
        /// </summary>
        public static bool HasSpeciality(int speciality, eSpeciality enumSpeciality)
        {
            bool b = false;
            int iTest = (int)Math.Pow(2, 15);

            int iSpeciality = speciality;

            if (iSpeciality > 0)
            {
                for (int i = 16; i >= 1; i--)
                {
                    if (iSpeciality / iTest == 1)
                    {
                        if ((int)Math.Pow(2, i - 1) == (int)enumSpeciality)
                        {
                            b = true;
                        }
                        iSpeciality -= iTest;
                    }
                    iTest /= 2;
                }
            }
            return b;
        }

        /// <summary>
        /// Same bit walk as HasSpeciality, applied to eFiSpeciality values.
        /// </summary>
        public static bool HasFiSpeciality(int speciality, eFiSpeciality enumSpeciality)
        {
            bool b = false;
            int iTest = (int)Math.Pow(2, 15);

            int iSpeciality = speciality;

            if (iSpeciality > 0)
            {
                for (int i = 16; i >= 1; i--)
                {
                    if (iSpeciality / iTest == 1)
                    {
                        if ((int)Math.Pow(2, i - 1) == (int)enumSpeciality)
                        {
                            b = true;
                        }
                        iSpeciality -= iTest;
                    }
                    iTest /= 2;
                }
            }
            return b;
        }

        /// <summary>
        /// Example: speciality 5 with enum 2 and isSpecialist true becomes 7. Calling it again
        /// leaves 7, because HasSpeciality already reports the bit.
        /// </summary>
        public static int SetSpeciality(int speciality, eSpeciality enumSpeciality, bool isSpecialist)
        {
            if (isSpecialist)
            {
                if (!HasSpeciality(speciality, enumSpeciality))
                    speciality += ((int)enumSpeciality);
            }
            else
            {
                if (HasSpeciality(speciality, enumSpeciality))
                    speciality -= ((int)enumSpeciality);
            }
            return speciality;
        }

        public static int SetFiSpeciality(int speciality, eFiSpeciality enumSpeciality, bool isSpecialist)
        {
            if (isSpecialist)
            {
                if (!HasFiSpeciality(speciality, enumSpeciality))
                    speciality += ((int)enumSpeciality);
            }
            else
            {
                if (HasFiSpeciality(speciality, enumSpeciality))
                    speciality -= ((int)enumSpeciality);
            }
            return speciality;
        }
        #endregion
    }
}
