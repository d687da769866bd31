using System;
using System.Text;

namespace OPUS.Crypto
{
    internal class BlowfishFns
    {

        //8-byte blowfish encryption functions

        internal static string blf_StringEnc(ref string strData)
        {
            // returns blowfish encryption of (arbitrary length) input string, as 8-byte blocks.
            //     Uses local functions and Blowfish library functions

            string strEncoded;

            string strOut = "";

            int L;

            string strPad;

            long iPad;

            long iBlocks;

            byte[] Data;

            string strBlock = new string(' ', 8);

            L = strData.Length;

            iPad = ((L / 8) + 1) * 8 - L; //pad enough characters for exactly n 8-byte blocks

            strPad = new string((char)iPad, (int)iPad); //fill pad string with the pad count character

            strEncoded = strData + strPad;

            L = strEncoded.Length;

            iBlocks = L / 8; // number of 8-byte blocks, including padding bytes

            long p = 0L;
            // generate blowfish encoded output for n 8-byte blocks

            for (long I = 1L; I <= iBlocks; I++)
            {
                strBlock = strEncoded.Substring((int)p, 8);
                Data = Encoding.Default.GetBytes(strBlock);
                Blowfish.blf_EncryptBytes(ref Data);
                strBlock = Encoding.Default.GetString(Data);
                strOut = strOut + (strBlock + new string(' ', 8)).Substring(0, 8);
                p = p + 8;
            }
            strOut = (strOut + new string(' ', L)).Substring(0, L);
            return strOut;
        } // end Function

        internal static string blf_StringDec(ref string strData)
        {
            // returns blowfish decryption of input as 8-byte blocks to ASCII string.
            //    Uses Blowfish library functions and local functions.

            string dth;

            string strOut = "";

            int L;

            int jPad;

            long iBlocks;

            byte[] Data;

            string strBlock = new string(' ', 8);

            dth = strData;

            L = dth.Length;

            iBlocks = L / 8;

            long p = 0L;
            for (long I = 1L; I <= (iBlocks); I++)
            {
                strBlock = dth.Substring((int)p, 8);

                Data = Encoding.Default.GetBytes(strBlock);
                Blowfish.blf_DecryptBytes(ref Data);
                strBlock = Encoding.Default.GetString(Data);

                strOut = strOut + (strBlock + new string(' ', 8)).Substring(0, 8);

                p = p + 8;

            }

            strOut = (strOut + new string(' ', L)).Substring(0, L);
            jPad = strOut.Substring(strOut.Length - 1, 1).ToCharArray()[0];

            if (jPad > 8) jPad = 0;

            return strOut.ToString().Substring(0, L - jPad);

        } // end Function


        internal static string PadString(ref string strData)
        {
            long L;

            string strPad;
            long iPad;

            L = strData.Length;

            iPad = ((L / 8) + 1) * 8 - L; //pad enough characters for exactly n 8-byte blocks

            strPad = new string((char)iPad, (int)iPad); //fill pad string with the pad count character

            return strData + strPad;

        }

        internal static string UnpadString(ref string strData)
        {
            int L = strData.Length;

            int iPad;
            if (L == 0)
            {
                return "";
            }
            iPad = strData[L - 1];

            if (iPad > 8)
            {
                iPad = 0;
            }

            return strData.Substring(0, L - iPad);

        }
    }
}
