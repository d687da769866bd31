/*
 * Turns tooth-surface selections into short surface codes for a tooth numbered in the two-digit
 * ISO 3950 scheme, where the first digit is the quadrant. Two input forms are handled. A bit mask
 * in bits 1024 to 8192 is rendered by GetSurfaceString as an "r:" prefix plus lowercase letters.
 * Five booleans are rendered by GetToothSurfaceISO3950 as uppercase letters, and that method hands
 * over to GetSurfaceString whenever the mask is at least 1024, so it accepts either form. Both
 * methods are static and keep no state.
 */
namespace OPUS.BusinessLogic.Adapters
{
    using System.Text;

    public class ToothSurfaceAdapter
    {
        /// <summary>
        /// Appends one letter per set bit in the fixed order 4096, 8192, 2048, 1024 and ignores
        /// bits below 1024. The letters for bits 2048 and 1024 depend on the jaw: p and b for
        /// quadrants 1 and 2, b and l for quadrants 3 and 4. For example, mask 6144 (4096 + 2048)
        /// gives "r:dp" on tooth 16 and "r:db" on tooth 36.
        /// </summary>
        public static string GetSurfaceString(int newSurfaces, int toothNumber)
        {
            // Primary-tooth quadrants 5 to 8 fold onto quadrants 1 to 4 by subtracting 40, so 55
            // is treated as 15 and 85 as 45. A tooth number of exactly 50 is not folded.
            if (toothNumber > 50)
            {
                toothNumber = toothNumber - 40;
            }

            var surfaceSelection = new StringBuilder("r:");

            // After folding, values below 20 take the first branch, 20 to 29 the second, 30 to 39
            // the third and 40 to 49 the fourth. Values of 50 or more, such as 95 folded to 55,
            // match no branch and return just "r:".
            if (toothNumber < 20)
            {
                if ((newSurfaces & 4096) != 0)
                {
                    surfaceSelection.Append("d");
                }

                if ((newSurfaces & 8192) != 0)
                {
                    surfaceSelection.Append("m");
                }

                if ((newSurfaces & 2048) != 0)
                {
                    surfaceSelection.Append("p");
                }

                if ((newSurfaces & 1024) != 0)
                {
                    surfaceSelection.Append("b");
                }
            }
            else if (toothNumber < 30)
            {
                if ((newSurfaces & 4096) != 0)
                {
                    surfaceSelection.Append("d");
                }

                if ((newSurfaces & 8192) != 0)
                {
                    surfaceSelection.Append("m");
                }

                if ((newSurfaces & 2048) != 0)
                {
                    surfaceSelection.Append("p");
                }

                if ((newSurfaces & 1024) != 0)
                {
                    surfaceSelection.Append("b");
                }
            }
            else if (toothNumber < 40)
            {
                // In the lower jaw, bit 2048 reads as b and bit 1024 as l, instead of p and b in
                // the upper jaw.
                if ((newSurfaces & 4096) != 0)
                {
                    surfaceSelection.Append("d");
                }

                if ((newSurfaces & 8192) != 0)
                {
                    surfaceSelection.Append("m");
                }

                if ((newSurfaces & 2048) != 0)
                {
                    surfaceSelection.Append("b");
                }

                if ((newSurfaces & 1024) != 0)
                {
                    surfaceSelection.Append("l");
                }
            }
            else if (toothNumber < 50)
            {
                if ((newSurfaces & 4096) != 0)
                {
                    surfaceSelection.Append("d");
                }

                if ((newSurfaces & 8192) != 0)
                {
                    surfaceSelection.Append("m");
                }

                if ((newSurfaces & 2048) != 0)
                {
                    surfaceSelection.Append("b");
                }

                if ((newSurfaces & 1024) != 0)
                {
                    surfaceSelection.Append("l");
                }
            }

            return surfaceSelection.ToString();
        }

        /// <summary>
        /// Returns the uppercase surface letters for a tooth, or an empty string for a tooth
        /// outside the listed ranges, such as 19, 50 or 69. The flags surface1 to surface5 are
        /// positional, and the letter each one stands for depends on the quadrant. M is always
        /// appended first; front teeth put O after D or B, while back teeth put it between M and D.
        /// </summary>
        public static string GetToothSurfaceISO3950(
                    short toothNumber,
                    bool surface1,
                    bool surface2,
                    bool surface3,
                    bool surface4,
                    bool surface5,
                    int newSurfaceIndex = 0)
        {
            string surfaces = string.Empty;

            // Any mask of 1024 or more takes the bit-mask path and ignores the five booleans; the
            // default 0, or any value below 1024, uses the booleans. The short tooth number widens
            // to int for that call.
            if (newSurfaceIndex >= 1024)
            {
                return ToothSurfaceAdapter.GetSurfaceString(newSurfaceIndex, toothNumber);
            }

            // Check surfaces
            if ((toothNumber >= 14 && toothNumber <= 18) || (toothNumber >= 54 && toothNumber <= 58))
            {
                //-----------------------------------------------------------------
                //  Övre högra
                //-----------------------------------------------------------------
                if (surface4)
                {
                    // Upper right back teeth: surface4 gives M, surface2 gives D, surface1 gives B
                    // and surface5 gives L. Tooth 16 with surface4 and surface3 gives "MO".
                    surfaces += "M";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface2)
                {
                    surfaces += "D";
                }

                if (surface1)
                {
                    surfaces += "B";
                }

                if (surface5)
                {
                    surfaces += "L";
                }
            }
            else if ((toothNumber >= 11 && toothNumber <= 13) || (toothNumber >= 51 && toothNumber <= 53))
            {
                //-----------------------------------------------------------------
                //  Hörntänder
                //-----------------------------------------------------------------
                if (surface4)
                {
                    // Upper right front teeth use the same letter for each flag as the back teeth,
                    // but O is appended after B.
                    surfaces += "M";
                }

                if (surface2)
                {
                    surfaces += "D";
                }

                if (surface1)
                {
                    surfaces += "B";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface5)
                {
                    surfaces += "L";
                }
            }
            else if ((toothNumber >= 21 && toothNumber <= 23) || (toothNumber >= 61 && toothNumber <= 63))
            {
                //-----------------------------------------------------------------
                //  Hörntänder
                //-----------------------------------------------------------------
                if (surface2)
                {
                    // Upper left front teeth swap the roles of surface2 and surface4, so surface2
                    // gives M and surface4 gives D.
                    surfaces += "M";
                }

                if (surface4)
                {
                    surfaces += "D";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface1)
                {
                    surfaces += "B";
                }

                if (surface5)
                {
                    surfaces += "L";
                }
            }
            else if ((toothNumber >= 24 && toothNumber <= 28) || (toothNumber >= 64 && toothNumber <= 68))
            {
                //-----------------------------------------------------------------
                //  Övre vänstra
                //-----------------------------------------------------------------
                if (surface2)
                {
                    // Upper left back teeth use the swapped mesial and distal flags, so the
                    // surface4 and surface3 flags that give "MO" on tooth 16 give "OD" on tooth
                    // 26.
                    surfaces += "M";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface4)
                {
                    surfaces += "D";
                }

                if (surface1)
                {
                    surfaces += "B";
                }

                if (surface5)
                {
                    surfaces += "L";
                }
            }
            else if ((toothNumber >= 44 && toothNumber <= 48) || (toothNumber >= 84 && toothNumber <= 88))
            {
                //-----------------------------------------------------------------
                //  Nedre högra
                //-----------------------------------------------------------------
                if (surface4)
                {
                    // Lower right back teeth follow the upper right, except that surface1 gives L
                    // and surface5 gives B. Tooth 46 with surface1 gives "L" where tooth 16 gives
                    // "B".
                    surfaces += "M";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface2)
                {
                    surfaces += "D";
                }

                if (surface1)
                {
                    surfaces += "L";
                }

                if (surface5)
                {
                    surfaces += "B";
                }
            }
            else if ((toothNumber >= 41 && toothNumber <= 43) || (toothNumber >= 81 && toothNumber <= 83))
            {
                //-----------------------------------------------------------------
                //  Hörntänder
                //-----------------------------------------------------------------
                if (surface4)
                {
                    // Lower right front teeth: surface4 gives M and surface2 gives D, then O
                    // follows, with surface1 as L and surface5 as B.
                    surfaces += "M";
                }

                if (surface2)
                {
                    surfaces += "D";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface1)
                {
                    surfaces += "L";
                }

                if (surface5)
                {
                    surfaces += "B";
                }
            }
            else if ((toothNumber >= 31 && toothNumber <= 33) || (toothNumber >= 71 && toothNumber <= 73))
            {
                //-----------------------------------------------------------------
                //  Hörntänder
                //-----------------------------------------------------------------
                if (surface2)
                {
                    // Lower left front teeth mirror the lower right, so surface2 gives M and
                    // surface4 gives D.
                    surfaces += "M";
                }

                if (surface4)
                {
                    surfaces += "D";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface1)
                {
                    surfaces += "L";
                }

                if (surface5)
                {
                    surfaces += "B";
                }
            }
            else if ((toothNumber >= 34 && toothNumber <= 38) || (toothNumber >= 74 && toothNumber <= 78))
            {
                //-----------------------------------------------------------------
                //  Nedre vänstra
                //-----------------------------------------------------------------
                if (surface2)
                {
                    // Lower left back teeth combine the left-side mesial and distal flags with the
                    // lower-jaw L and B flags.
                    surfaces += "M";
                }

                if (surface3)
                {
                    surfaces += "O";
                }

                if (surface4)
                {
                    surfaces += "D";
                }

                if (surface1)
                {
                    surfaces += "L";
                }

                if (surface5)
                {
                    surfaces += "B";
                }
            }

            // Letters come out in branch order with no separator, for example "MOD" for tooth 16
            // with surface4, surface3 and surface2 set. With no flag set the result is an empty
            // string.
            return surfaces;
        }
    }
}
