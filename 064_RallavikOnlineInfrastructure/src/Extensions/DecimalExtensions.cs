/*
 * Rounds with Math.Round's default to-even midpoint rule, so 2.345m at two places becomes 2.34.
 */
using System;

namespace Rallavik.Online.Infrastructure.Extensions
{
    public static class DecimalExtensions
    {
        public static decimal Round(this decimal number, int numberOfDecimals) {
            return System.Math.Round(number, numberOfDecimals);
        }
    }
}
