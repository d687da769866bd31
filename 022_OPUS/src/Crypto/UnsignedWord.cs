using System;
using System.Linq;

namespace OPUS.Crypto
{
    internal class UnsignedWord
    {
        //#' Four byte unsigned long integer support library

        // The original source for Blowfish encryption was written in VB6, whose 4-byte Long is signed,
        // while Blowfish requires a variety of unsigned 32-bit integer manipulations.
        // This class sets out a number of functions to emulate 4-byte unsigned integer arithmetical functions in .NET.
        // Each unsigned word is held in a signed long carrying its 32-bit signed equivalent
        // ( i.e., 0xCAFEBABE is held as -889275714).


        private const double OFFSET_4 = 4.294967296E+9;

        private const double MAXINT_4 = 2.147483647E+9;

        internal static Int64 uwJoin(ref byte a, ref byte b, ref byte C, ref byte d)
        {
            // Returns uw (4-byte unsigned word) given Bytes a, b, c, d, with 'a' the high-order byte.

            Int64 lkTmp;

            // The high-order byte, a, is added without its top bit, so the 24 bit shift stays within 31 bits.
            // If the top bit of a is set, the result is ORed with the sign-extended 32-bit sign bit,
            // giving the signed 32-bit equivalent of the unsigned word, held in a long.

            lkTmp = ((a & 127) * 0x1000000) | (b * 0x10000) | (C * 0x100) | d;

            if ((a & 0x80) > 0)
            {
                lkTmp = lkTmp | -2147483648L;
            }

            return lkTmp;

        }

        internal static void uwSplit(Int64 w, ref byte a, ref byte b, ref byte C, ref byte d)
        {
            // Split a 4-byte unsigned word into 4 bytes.

            // using byte value extraction from AND masking of correct unsigned word sections.

            a = (byte)((w & 0xFF000000U) / 0x1000000 & 0xFF);

            b = (byte)((w & 0xFF0000U) / 0x10000 & 0xFF);

            C = (byte)((w & 0xFF00U) / 0x100 & 0xFF);

            d = (byte)(w & 0xFF & 0xFF);

            //need to AND each extracted byte with 0xFF to
            // deal with values where |a| > 127.

        }

        internal static Int64 uw_ShiftLeftBy8(ref Int64 wordX)
        {
            // Returns incoming (4-byte) unsigned word shifted left by 8 bits (dropping hi byte).

            Int64 tempStuff = (wordX & 0x7FFFFFL) * 0x100;


            //#' bit 23 of the incoming unsigned word becomes bit 31 of the result.
            //#' ANDing with 0x800000 for 24 bit shift and normalizing to 32bit unsigned number.
            if ((wordX & 0x800000L) > 0L)
            {
                tempStuff = tempStuff + 0x80000000L;
            }

            return tempStuff;
        }

        internal static Int64 uw_WordAdd(ref Int64 wordA, ref Int64 wordB)
        {
            // Returns uw (unsigned Integer) sum of incoming uw (unsigned words)

            // In the result, bit 33 may be set if values sum to more than 4 bytes, so handle as 8-byte Math unsigned word.

            double dSum = longToUnsigned(wordA) + longToUnsigned(wordB);
            if (dSum >= OFFSET_4)
            {
                dSum = dSum - OFFSET_4;

            }
            return UnsignedTolong(dSum);

        }

        internal static Int64 uw_WordSub(ref Int64 wordA, ref Int64 wordB)
        {
            // Returns uw (4-byte Integer) difference of (wordA - wordB).

            double dSum = longToUnsigned(wordA) - longToUnsigned(wordB);
            if (dSum < 0.0)
            {
                dSum = dSum + OFFSET_4;
            }
            return UnsignedTolong(dSum);

        }

        internal static Int64 UnsignedTolong(double dvalue)
        {
            // Returns a 4-byte unsigned word (sum held in a double), converted as directly as possible to a signed long for VB

            Int64 lkTmp;
            if (dvalue < 0.0 || dvalue >= OFFSET_4)
            {
                throw new System.ApplicationException("6");
            }

            if (dvalue <= MAXINT_4)
            {
                lkTmp = (Int64)(dvalue);
            }
            else
            {
                lkTmp = (Int64)(dvalue - OFFSET_4);
            }
            return lkTmp;
        }

        private static double longToUnsigned(Int64 lvalue)
        {
            // Returns a long value as an 8byte unsigned word (held in a double)
            // Source is 4-byte; assumed VB strategy where negative long value plus OFFSET_4 translates when
            // the unsigned word interpreted as binary.

            double dTmp;
            if (lvalue < 0L)
            {
                dTmp = lvalue + OFFSET_4;

            }
            else
            {
                dTmp = lvalue;
            }

            return dTmp;
        }
    }
}
