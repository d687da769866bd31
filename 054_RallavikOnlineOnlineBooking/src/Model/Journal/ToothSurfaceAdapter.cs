/*
 * Turns a tooth number plus surface data into a short surface string for journal rows. A surface
 * index of 1024 or more takes the root path. There, trauma entries get a bare "r", and other
 * entries get "r:" followed by letters decoded from the index bits. Below 1024 the index is
 * ignored, and the five boolean flags become letters. Which flag maps to which letter, and in what
 * order the letters appear, depends on the tooth number range.
 */
using System;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// Adapter for translating new index (enum surface type) to old flag with suggested abbreviation letter
    /// </summary>
    public static class ToothSurfaceAdapter
    {
        /// <summary>
        /// Translates new index (enum surface type) to old flag with suggested abbreviation letter
        /// </summary>
        /// <param name="toothNumber">Tooth number</param>
        /// <param name="F1">flag for surface 1</param>
        /// <param name="F2">flag for surface 2</param>
        /// <param name="F3">flag for surface 3</param>
        /// <param name="F4">flag for surface 4</param>
        /// <param name="F5">flag for surface 5</param>
        /// <param name="newSurfaceIndex">new index (enum surface type) from TNN database</param>
        /// <param name="recordTypeCode">EntryRecordType from Journal entry. Used to show surface for trauma as r (root) only - otherwise r: prefix for root surfaces</param>
        /// <returns>Old flag with suggested abbreviation letter</returns>
        public static string GetSurfaceDescription(Int16 toothNumber, bool F1, bool F2, bool F3, bool F4, bool F5, int newSurfaceIndex = 0, int recordTypeCode = 0)
        {
            // Any index of at least 1024 takes this path even when bit 1024 itself is clear, for
            // example 2048. The flags F1–F5 are then ignored.
            if (newSurfaceIndex >= 1024) // Roots
            {
                // Entries matching one of the three JournalEntryCode trauma values show just "r",
                // whatever root bits are set.
                if (recordTypeCode == JournalEntryCode.oKodeTraume || recordTypeCode == JournalEntryCode.oKodeTraumeD || recordTypeCode == JournalEntryCode.oKodeTraumeT) // trauma
                {
                    return "r"; //1506 Roten
                }
                return GetRootSurfaceDescription(newSurfaceIndex, toothNumber);
            }
            // A tooth number outside every listed range, such as 0, 19 or 50, matches no branch,
            // and the method returns an empty string.
            var surface = "";

            #region UR LL Surfaces
            if (      toothNumber >= 14 && toothNumber <= 18 ||
                    toothNumber >= 54 && toothNumber <= 58)
            {
                // Letters are appended in the fixed order M, O, D, B, P, not in flag order. So
                // tooth 16 with F1, F3 and F4 set gives "MOB".
                if (F4) { surface += "M"; }
                if (F3) { surface += "O"; }
                if (F2) { surface += "D"; }
                if (F1) { surface += "B"; }
                if (F5) { surface += "P"; }
            }
            else if ( toothNumber >= 11 && toothNumber <= 13 ||
                    toothNumber >= 51 && toothNumber <= 53)
            {
                // In these ranges F3 becomes "I" instead of "O" and comes after B, while F4 still
                // gives M and F2 gives D.
                if (F4) { surface += "M"; }
                if (F2) { surface += "D"; }
                if (F1) { surface += "B"; }
                if (F3) { surface += "I"; }
                if (F5) { surface += "P"; }
            }
            else if ( toothNumber >= 21 && toothNumber <= 23 ||
                     toothNumber >= 61 && toothNumber <= 63)
            {
                // Compared with the 1x branches, F2 and F4 swap roles here: F2 gives M and F4
                // gives D.
                if (F2) { surface += "M"; }
                if (F4) { surface += "D"; }
                if (F3) { surface += "I"; }
                if (F1) { surface += "B"; }
                if (F5) { surface += "P"; }
            }
            else if ( toothNumber >= 24 && toothNumber <= 28 ||
                    toothNumber >= 64 && toothNumber <= 68)
            {
                // F2 gives M and F4 gives D, so F2 plus F3 gives "MO".
                if (F2) { surface += "M"; }
                if (F3) { surface += "O"; }
                if (F4) { surface += "D"; }
                if (F1) { surface += "B"; }
                if (F5) { surface += "P"; }
            }
            else if (      toothNumber >= 44 && toothNumber <= 48 ||
                        toothNumber >= 84 && toothNumber <= 88)
            {
                // In the 4x and 8x ranges F1 gives L and F5 gives B, where the 1x and 2x ranges
                // use B and P. So tooth 46 with F1 and F5 gives "LB".
                if (F4) { surface += "M"; }
                if (F3) { surface += "O"; }
                if (F2) { surface += "D"; }
                if (F1) { surface += "L"; }
                if (F5) { surface += "B"; }
            }
            else if (      toothNumber >= 41 && toothNumber <= 43 ||
                        toothNumber >= 81 && toothNumber <= 83)
            {
                if (F4) { surface += "M"; }
                if (F2) { surface += "D"; }
                if (F3) { surface += "I"; }
                if (F1) { surface += "L"; }
                if (F5) { surface += "B"; }
            }
            else if (      toothNumber >= 31 && toothNumber <= 33 ||
                        toothNumber >= 71 && toothNumber <= 73)
            {
                // As in the 2x ranges, F2 gives M and F4 gives D, with L and B for F1 and F5.
                if (F2) { surface += "M"; }
                if (F4) { surface += "D"; }
                if (F3) { surface += "I"; }
                if (F1) { surface += "L"; }
                if (F5) { surface += "B"; }
            }
            else if (      toothNumber >= 34 && toothNumber <= 38 ||
                        toothNumber >= 74 && toothNumber <= 78)
            {
                // With F1, F2 and F4 set, tooth 36 gives "MDL".
                if (F2) { surface += "M"; }
                if (F3) { surface += "O"; }
                if (F4) { surface += "D"; }
                if (F1) { surface += "L"; }
                if (F5) { surface += "B"; }
            }
            #endregion

            return surface;
        }

        /// <summary>
        /// translates new/extended surface (with 'nullable value' more info) to old code
        /// </summary>
        /// <param name="newSurfaces">new/extended surface</param>
        /// <param name="toothNumber">ToothNumber</param>
        /// <returns></returns>
        private static string GetRootSurfaceDescription(int newSurfaces, Int16 toothNumber)
        {
            // Numbers above 50 are lowered by 40 so that 51–88 reuse the 11–48 branches; for
            // example, 85 becomes 45. Only the local parameter changes.
            if (toothNumber > 50) toothNumber -= 40;
            const string mesialSuffix = @"m";
            const string distalSuffix = "d";
            const string lingualSuffix = "l";
            const string bucalSuffix = "b";
            const string paletalSuffix = "p";

            // The result always starts with "r:". When no branch matches (adjusted number 50 or
            // more) or none of bits 1024–8192 are set, that prefix alone is returned.
            StringBuilder desc = new StringBuilder("r:");
            // Bits are tested in the fixed order 4096 (d), 8192 (m), 2048, 1024, so d always
            // precedes m. For example, tooth 14 with index 9216 (8192+1024) gives "r:mb".
            if (toothNumber < 20)
            {
                if ((newSurfaces & 4096) != 0)
                    desc.Append(distalSuffix);
                if ((newSurfaces & 8192) != 0)
                    desc.Append(mesialSuffix);
                if ((newSurfaces & 2048) != 0)
                    desc.Append(paletalSuffix);
                if ((newSurfaces & 1024) != 0)
                    desc.Append(bucalSuffix);
            }
            else if (toothNumber < 30) // UR special surface
            {
                // Numbers 20–29 use the same bit-to-letter mapping as the branch below 20.
                if ((newSurfaces & 4096) != 0)
                    desc.Append(distalSuffix);
                if ((newSurfaces & 8192) != 0)
                    desc.Append(mesialSuffix);
                if ((newSurfaces & 2048) != 0)
                    desc.Append(paletalSuffix);
                if ((newSurfaces & 1024) != 0)
                    desc.Append(bucalSuffix);
            }
            else if (toothNumber < 40) // ll special tooth
            {
                // For numbers 30–49, bit 2048 gives b and bit 1024 gives l. So tooth 36 with index
                // 5120 (4096+1024) gives "r:dl".
                if ((newSurfaces & 4096) != 0)
                    desc.Append(distalSuffix);
                if ((newSurfaces & 8192) != 0)
                    desc.Append(mesialSuffix);
                if ((newSurfaces & 2048) != 0)
                    desc.Append(bucalSuffix);
                if ((newSurfaces & 1024) != 0)
                    desc.Append(lingualSuffix);
            }
            else if (toothNumber < 50)
            {
                if ((newSurfaces & 4096) != 0)
                    desc.Append(distalSuffix);
                if ((newSurfaces & 8192) != 0)
                    desc.Append(mesialSuffix);
                if ((newSurfaces & 2048) != 0)
                    desc.Append(bucalSuffix);
                if ((newSurfaces & 1024) != 0)
                    desc.Append(lingualSuffix);
            }

            return desc.ToString();
        }
    }
}
