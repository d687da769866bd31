/*
 * Fixed colour values for drawing the schedule, plus the lookups that turn a choice of colour into
 * a System.Drawing.Color. A BGColour value selects a light and a dark background colour, and an
 * ePride value selects a staff marker colour. Each colour property builds a new Color every time
 * it is read, and the alpha helpers wrap the light and dark lookups. TSOccurrence is separate: it
 * keeps a byte count of how often something is scheduled, plus a flag that Invalidate clears and
 * that the constructor or the Count setter sets again.
 */
using OPUS.Main;

namespace OPUS.UI.Scheduler {
    /// <summary>
    /// Background and staff colours used by the schedule.
    /// </summary>
    public static class OPUSColours {
        #region methods

        #region Staff background colour

        /// <summary>
        /// Returns the name of the given background colour.
        /// </summary>
        /// <param name="bgColor"></param>
        /// <returns></returns>
        public static string GetBGColourName(OPUSColours.BGColour bgColor) {
            // Every branch produces the enum member's ToString(), so Yellow gives "Yellow". A
            // value outside 0..7, such as (BGColour)9, falls to default and gives its number as
            // text, "9".
            string color = "";
            switch (bgColor) {
                case OPUSColours.BGColour.Yellow:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.White:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.Green:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.Blue:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.Purple:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.BlueGrey:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.Grey:
                    color = bgColor.ToString();
                    break;

                case OPUSColours.BGColour.Orange:
                    color = bgColor.ToString();
                    break;

                // Reached only by numeric values that no named member covers, because each named
                // member has its own case above.
                default:
                    color = bgColor.ToString();
                    break;
            }
            return color;
        }

        #endregion

        #region Staff pride colour

        /// <summary>
        /// Staff pride colours are fixed named colours, read through GetPrideColour for a given
        /// ePride value.
        /// </summary>
        internal static System.Drawing.Color PrideColourNone {
            get {
                return System.Drawing.Color.White;
            }
        }

        internal static System.Drawing.Color PrideColourDentist {
            get {
                return System.Drawing.Color.Aqua;
            }
        }

        internal static System.Drawing.Color PrideColourFree1 {
            get {
                return System.Drawing.Color.Yellow;
            }
        }

        internal static System.Drawing.Color PrideColourFree2 {
            get {
                return System.Drawing.Color.Orange;
            }
        }

        internal static System.Drawing.Color PrideColourProvider1 {
            get {
                return System.Drawing.Color.Pink;
            }
        }

        internal static System.Drawing.Color PrideColourProvider2 {
            get {
                return System.Drawing.Color.Plum;
            }
        }

        /// <summary>
        /// Maps each listed ePride member to its colour property. A value with no case gets the
        /// None colour, so an unknown pride still draws as White instead of throwing.
        /// </summary>
        internal static System.Drawing.Color GetPrideColour(ePride prideColur) {
            switch (prideColur) {
                case ePride.None:
                    return PrideColourNone;
                case ePride.Dentist:
                    return PrideColourDentist;
                case ePride.Free1:
                    return PrideColourFree1;
                case ePride.Free2:
                    return PrideColourFree2;
                case ePride.Provider1:
                    return PrideColourProvider1;
                case ePride.Provider2:
                    return PrideColourProvider2;
                default:
                    return PrideColourNone;
            }
        }

        #endregion

        #region UCs background colours

        //Colours
        internal static System.Drawing.Color BGYellowLight {
            // The three-argument FromArgb gives a fully opaque colour (alpha 255). The light and
            // dark pairs are picked by BGColour in GetLightColour and GetDarkColour.
            get {
                return System.Drawing.Color.FromArgb(255, 255, 213);
            }
        }

        internal static System.Drawing.Color BGYellowDark {
            get {
                return System.Drawing.Color.FromArgb(255, 244, 188);
            }
        }

        internal static System.Drawing.Color BGGrayLight {
            get {
                return System.Drawing.Color.FromArgb(208, 216, 203);
            }
        }

        internal static System.Drawing.Color BGGrayDark {
            get {
                return System.Drawing.Color.FromArgb(137, 150, 132);
            }
        }

        internal static System.Drawing.Color BGBlueLight {
            get {
                return System.Drawing.Color.FromArgb(207, 216, 230);
            }
        }

        internal static System.Drawing.Color BGBlueDark {
            get {
                return System.Drawing.Color.FromArgb(139, 158, 191);
            }
        }

        internal static System.Drawing.Color BGGreenLight {
            get {
                return System.Drawing.Color.FromArgb(255, 255, 255);
            }
        }

        internal static System.Drawing.Color BGGreenDark {
            get {
                return System.Drawing.Color.FromArgb(128, 255, 128);
            }
        }

        internal static System.Drawing.Color BGWhiteLight {
            get {
                return System.Drawing.Color.FromArgb(255, 255, 255);
            }
        }

        internal static System.Drawing.Color BGWhiteDark {
            get {
                return System.Drawing.Color.FromArgb(236, 233, 216);
            }
        }

        internal static System.Drawing.Color BGPurpleLight {
            get {
                return System.Drawing.Color.FromArgb(227, 203, 214);
            }
        }

        internal static System.Drawing.Color BGPurpleDark {
            get {
                return System.Drawing.Color.FromArgb(190, 134, 161);
            }
        }

        internal static System.Drawing.Color BGBlueGreyLight {
            get {
                return System.Drawing.Color.FromArgb(193, 214, 209);
            }
        }

        internal static System.Drawing.Color BGBlueGreyDark {
            get {
                return System.Drawing.Color.FromArgb(137, 177, 167);
            }
        }

        internal static System.Drawing.Color BGOrangeLight {
            get {
                return System.Drawing.Color.FromArgb(250, 208, 174);
            }
        }

        internal static System.Drawing.Color BGOrangeDark {
            get {
                return System.Drawing.Color.FromArgb(247, 180, 127);
            }
        }

        /// <summary>
        /// Returns the light background colour.
        /// </summary>
        /// <param name="bgcolour"></param>
        /// <returns></returns>
        internal static System.Drawing.Color GetLightColour(OPUSColours.BGColour bgcolour) {
            return OPUSColours.BGBlueLight;
        }

        /// <summary>
        /// Returns the dark variant of the background colour.
        /// </summary>
        /// <param name="bgcolour"></param>
        /// <returns></returns>
        internal static System.Drawing.Color GetDarkColour(OPUSColours.BGColour bgcolour) {
            // The starting Black is never returned, because every case, including default, assigns
            // retVal before the return.
            System.Drawing.Color retVal = System.Drawing.Color.Black;

            switch (bgcolour) {
                case OPUSColours.BGColour.Yellow:
                    retVal = OPUSColours.BGYellowDark;
                    break;

                case OPUSColours.BGColour.White:
                    retVal = OPUSColours.BGWhiteDark;
                    break;

                case OPUSColours.BGColour.Green:
                    retVal = OPUSColours.BGGreenDark;
                    break;

                case OPUSColours.BGColour.Blue:
                    retVal = OPUSColours.BGBlueDark;
                    break;

                case OPUSColours.BGColour.Purple:
                    retVal = OPUSColours.BGPurpleDark;
                    break;

                case OPUSColours.BGColour.BlueGrey:
                    retVal = OPUSColours.BGBlueGreyDark;
                    break;

                case OPUSColours.BGColour.Grey:
                    retVal = OPUSColours.BGGrayDark;
                    break;

                case OPUSColours.BGColour.Orange:
                    retVal = OPUSColours.BGOrangeDark;
                    break;

                // Out-of-range enum values, for example (BGColour)12 from a cast integer, fall
                // back to the blue dark colour.
                default:
                    retVal = OPUSColours.BGBlueDark;
                    break;
            }

            return retVal;
        }

        /// <summary>
        /// Returns the dark variant of the background colour with the given alpha.
        /// </summary>
        /// <param name="bgcolour"></param>
        /// <returns></returns>
        internal static System.Drawing.Color GetDarkColourAlpha(OPUSColours.BGColour bgcolour, int alpha) {
            // FromArgb(alpha, baseColor) keeps the red, green and blue of the dark colour and only
            // replaces alpha. For Yellow with alpha 128 the result is (128, 255, 244, 188). Alpha
            // must be 0..255, or FromArgb throws ArgumentException.
            return System.Drawing.Color.FromArgb(alpha, OPUSColours.GetDarkColour(bgcolour));
        }

        /// <summary>
        /// Same alpha rule as GetDarkColourAlpha, applied to whatever GetLightColour returns for
        /// bgcolour.
        /// </summary>
        internal static System.Drawing.Color GetLightColourAlpha(OPUSColours.BGColour bgcolour, int alpha) {
            return System.Drawing.Color.FromArgb(alpha, OPUSColours.GetLightColour(bgcolour));
        }

        #endregion

        #endregion //methods

        /// <summary>
        /// Explicit values 0..7. The switch statements above map each of them and send any other
        /// cast value to their default branch.
        /// </summary>
        public enum BGColour {
            Yellow = 0,
            White = 1,
            Green = 2,
            Blue = 3,
            Purple = 4,
            BlueGrey = 5,
            Grey = 6,
            Orange = 7
        }
    }

    #region class TSOccurrence

    /// <summary>
    /// This class takes care of the fact how many times scheduled
    /// </summary>
    public class TSOccurrence {
        // Member variabels
        byte _noOccurrences;
        /// <summary>
        /// True after construction or after Count is set, and false only after Invalidate until
        /// Count is assigned again.
        /// </summary>
        bool _isInitialized;

        #region Construction

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="count">Number of times an entity is scheduled, used to find the best colour.</param>
        public TSOccurrence(byte count) {
            // A byte holds 0..255, so callers must keep the scheduled count in that range before
            // converting.
            _noOccurrences = count;
            _isInitialized = true;
        }

        #endregion //Construction

        /// <summary>
        /// Property for the no of occurrences
        /// </summary>
        public byte Count {
            get {
                return _noOccurrences;
            }
            // Setting the count also marks the object usable again, which undoes an earlier
            // Invalidate.
            set {
                _noOccurrences = value;
                _isInitialized = true;
            }
        }

        /// <summary>
        /// Stops the timespan from being used.
        /// </summary>
        public void Invalidate() {
            // Resets both fields together, so an invalidated object reports Initialized false and
            // Count 0.
            _isInitialized = false;
            _noOccurrences = 0;
        }

        /// <summary>
        /// Read only property which indicates if the class is initialized or not
        /// </summary>
        public bool Initialized {
            get {
                return _isInitialized;
            }
        }
    }

    #endregion //class TSOccurrence
}
