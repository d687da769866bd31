/*
 * Compares two row-version byte arrays. Two nulls are equal and a single null is unequal.
 * Otherwise length and bytes must all match.
 */
using System;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class RowVersionComparer
    {
        public static bool Equals(byte[] firstRow, byte[] secondRow)
        {
            if (firstRow == null && secondRow != null)
            {
                return false;
            }
            if (firstRow != null && secondRow == null)
            {
                return false;
            }
            if (firstRow == null)
            {
                return true;
            }
            return firstRow.SequenceEqual(secondRow);
        }
    }
}
