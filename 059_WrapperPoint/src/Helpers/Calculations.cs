/*
 * XORs every character encoded by a spaced hex string and returns the byte as two uppercase hex
 * digits, so "37 32 03 " gives "06".
 */
using System;

namespace WrapperPoint.Helpers
{
    public static class Calculations
    {
        public static string CalculateChecksum(string s)
        {
            int checkS = 0;
            string message = Converters.ConvertHexToString(s);
            for (int i = 0; i < message.Length; i++)
            {
                char c = message[i];
                checkS ^= Convert.ToByte(c);
            }
            return checkS.ToString("X2");
        }
    }
}
