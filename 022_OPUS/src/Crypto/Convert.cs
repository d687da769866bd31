using System;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace OPUS.Crypto
{
    internal class Convert
    {

        // Basic Conversion Functions

        internal static object cv_BytesFromHex(string sInputHex)
        {
            // Returns a long byte array from a Hex representation of a string.
            // Param: string sInputHex - 16 number input representation of the string
            // Return: byte array of the 16 number string
            if (sInputHex.Length % 2 != 0)
            {
                sInputHex = "0" + sInputHex;
            }

            byte[] baOutput = new byte[sInputHex.Length / 2];
            for (int I = 0; I < baOutput.Length; I++)
            {
                baOutput[I] = System.Convert.ToByte(sInputHex.Substring(I * 2, 2), 16);
            }
            return baOutput;


        }

        internal static byte[] cv_BytesFromstring(string strInput)
        {

            return System.Text.Encoding.Default.GetBytes(strInput);

        }

        internal static int[] cv_WordsFromHex(string sHex)
        {
            // converts hex string to unsigned long word array with len = 8

            int iWordLen = 8;

            int iWords = sHex.Length / iWordLen;

            int[] Output = new int[iWords];
            for (int I = 0; I <= iWords - 1; I++)
            {
                Output[I] = System.Convert.ToInt32("0x" + (sHex.Substring(I * iWordLen, iWordLen)), 16);

            }

            return Output;
        }

        internal static byte cv_GetHexByte(string sInputHex, ref long iIndex)
        {
            // Function to return a byte from a position in a string of bytes represented as hex values.
            // Indexing starts from 1 in this case.
            // Param: sInputHex - string of hex representation of byte values.

            // Return: byte - Byte value at specified index.

            int I = 2 * (int)iIndex;

            byte Tmp;
            if (((I > sInputHex.Length) || (I <= 0)))
            {
                Tmp = 0;
            }
            else
            {
                Tmp = System.Convert.ToByte("0x" + sInputHex.Substring(I - 2, 2), 16);

            }
            return Tmp;

        }

        internal static string RandHexByte()
        {

            string tmp;
            byte[] buffer = new byte[1];
            using (RNGCryptoServiceProvider r = new RNGCryptoServiceProvider())
            {
                r.GetBytes(buffer);
            }
            int iNum = buffer[0];
            tmp = HexFromByte(iNum & 255);
            return tmp;

        }

        private static string HexFromByte(int x)
        {
            x = x & 255;
            string tmp;
            if (x < 16)
            {
                tmp = "0" + x.ToString("X");
            }
            else
            {
                tmp = x.ToString("X");
            }
            return tmp;
        }


        internal static byte[] testBytesHex()
        {
            // Returns a long byte array from a 6-byte Hex number.

            // Example: Input "FEDC80" -->   BytesFromHex = {254, 220, 128}
            object dynamicArray = cv_BytesFromHex("FEDC80");

            return (byte[])(dynamicArray);

        }

        internal static int[] testWordsHex()
        {
            // converts hex string to word array of size 2

            return cv_WordsFromHex("FEDCBA9876543210");

        }
    }
}
