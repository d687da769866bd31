/*
 * Turns a flat site index into one periodontal measurement site: the index divided by 8 selects a
 * tooth and the remainder selects one of eight surface positions. The constructor derives
 * ToothCode, OpusSurfaceCode, MobilityIndex and FurkationIndex from that index once, and callers
 * fill in the measurement strings afterwards. The furkation slot and whether Mobility accepts a
 * value both depend on the derived surface code.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.SkaPa
{
    public class Periodontal
    {
        #region PublicProperties

        public string ToothCode { get; private set; }

        public string OpusSurfaceCode { get; private set; }

        public string Pocket { get; set; }

        public string Bleeding { get; set; }

        public string Plaque { get; set; }

        public string GingivalRetraction { get; set; }

        /// <summary>
        /// Slot number computed by SetFurkationIndex, or -1 when this site has no furkation slot;
        /// the public setter lets callers overwrite it.
        /// </summary>
        public int FurkationIndex { get; set; }

        public string Furkation { get; set; }

        public string Suppuration { get; set; }

        /// <summary>
        /// Equals the tooth index (periodontal index / 8), so all eight sites of one tooth share
        /// it.
        /// </summary>
        public int MobilityIndex { get; private set; }

        /// <summary>
        /// Assignments are silently dropped unless this site's surface code is "DB", so sites with
        /// any other code keep the initial empty string.
        /// </summary>
        public string Mobility
        {
            get
            {
                return _mobility;
            }
            set
            {
                if (OpusSurfaceCode == "DB")
                {
                    _mobility = value;
                }
            }
        }

        /// <summary>
        /// Always returns six dashes, whatever the site.
        /// </summary>
        public string MobilitySurface
        {
            get
            {
                return "------";
            }
        }

        #endregion

        #region PrivateFields

        /// <summary>
        /// Surface codes that can carry a furkation slot; SetFurkationIndex leaves -1 for any other
        /// code.
        /// </summary>
        private List<string> _furkationSurfaces = new List<string> { "M", "D", "B", "P" };
        private string _mobility = "";

        #endregion

        #region Construction

        /// <summary>
        /// Order matters: SetFurkationIndex reads both ToothCode and OpusSurfaceCode, so it must
        /// run after the two setters that fill them.
        /// </summary>
        public Periodontal(int periodontalIndex)
        {
            SetToothCode(periodontalIndex);
            SetOpusSurfaceCode(periodontalIndex);
            MobilityIndex = periodontalIndex / 8;
            SetFurkationIndex();
        }

        #endregion

        #region PrivateHelpMethods

        /// <summary>
        /// Example: index 100 gives tooth index 12, first digit 12 / 8 + 1 = 2 and second digit 12
        /// % 8 + 1 = 5, so ToothCode is "25". Indices 0 to 255 give codes 11 to 48 with second
        /// digits 1 to 8.
        /// </summary>
        private void SetToothCode(int periodontalIndex)
        {
            var toothIndex = periodontalIndex / 8;
            var quadrantPart1 = toothIndex / 8 + 1;
            var quadrantPart2 = toothIndex % 8 + 1;
            ToothCode = quadrantPart1.ToString() + quadrantPart2.ToString();
        }

        /// <summary>
        /// Maps the position within a tooth (index % 8) to the OpusValue of the
        /// SkaPaOpusValueAttribute on the matching OpusBodypartSurfaceCodePeriodontalType member.
        /// </summary>
        private void SetOpusSurfaceCode(int periodontalIndex)
        {
            switch (periodontalIndex % 8)
            {
                case 0:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.DistalBuccal).OpusValue;
                    break;
                case 1:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.Buccal).OpusValue;
                    break;
                case 2:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.MedialBuccal).OpusValue;
                    break;
                case 3:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.DistalPalatinal).OpusValue;
                    break;
                case 4:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.Palatinal).OpusValue;
                    break;
                case 5:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.MedialPalatinal).OpusValue;
                    break;
                case 6:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.Distal).OpusValue;
                    break;
                case 7:
                    OpusSurfaceCode = EnumExtensions.GetAttribute<SkaPaOpusValueAttribute>(OpusBodypartSurfaceCodePeriodontalType.Medial).OpusValue;
                    break;
                // % 8 of a non-negative int is always 0 to 7, so only a negative index lands here
                // and leaves the site with an empty code.
                default:
                    OpusSurfaceCode = "";
                    break;
            }
        }

        /// <summary>
        /// Each listed tooth gets a base slot, and AddToFurkationIndex adds 1 for the first named
        /// surface or 2 for the second. Bases rise by 2 after teeth with one named surface and by 3
        /// after teeth with two, so a tooth's slots never reach the next tooth's base; the values
        /// run from 0 to 37.
        /// </summary>
        private void SetFurkationIndex()
        {
            FurkationIndex = -1;
            // Sites whose surface code is not M, D, B or P stop here with -1, whatever the tooth.
            if (_furkationSurfaces.Contains(OpusSurfaceCode))
            {
                // Teeth that are not listed, such as 11 or 41, fall through to default and keep
                // -1.
                switch (int.Parse(ToothCode))
                {
                    case 19:
                        // Cases 19 - 23 and 29 - 35 leave FurkationIndex in its -1 state
                        break;
                    case 20:
                        break;
                    case 21:
                        break;
                    case 22:
                        break;
                    case 23:
                        break;
                    case 29:
                        break;
                    case 30:
                        break;
                    case 31:
                        break;
                    case 32:
                        break;
                    case 33:
                        break;
                    case 34:
                        break;
                    case 35:
                        break;
                    // Example: tooth 14 at surface D gets 0 + 1 = 1; at M, B or P it keeps the
                    // base 0.
                    case 14:
                        FurkationIndex = 0;
                        AddToFurkationIndex("D");
                        break;
                    case 15:
                        FurkationIndex = 2;
                        AddToFurkationIndex("D");
                        break;
                    case 16:
                        FurkationIndex = 4;
                        AddToFurkationIndex("B", "M");
                        break;
                    // Example: tooth 17 at B gets 7 + 1 = 8, at M gets 7 + 2 = 9, and at D or P
                    // keeps 7.
                    case 17:
                        FurkationIndex = 7;
                        AddToFurkationIndex("B", "M");
                        break;
                    case 18:
                        FurkationIndex = 10;
                        AddToFurkationIndex("B", "M");
                        break;
                    case 24:
                        FurkationIndex = 13;
                        AddToFurkationIndex("D");
                        break;
                    case 25:
                        FurkationIndex = 15;
                        AddToFurkationIndex("D");
                        break;
                    case 26:
                        FurkationIndex = 17;
                        AddToFurkationIndex("B", "D");
                        break;
                    case 27:
                        FurkationIndex = 20;
                        AddToFurkationIndex("B", "D");
                        break;
                    case 28:
                        FurkationIndex = 23;
                        AddToFurkationIndex("B", "D");
                        break;
                    case 36:
                        FurkationIndex = 26;
                        AddToFurkationIndex("B");
                        break;
                    case 37:
                        FurkationIndex = 28;
                        AddToFurkationIndex("B");
                        break;
                    case 38:
                        FurkationIndex = 30;
                        AddToFurkationIndex("B");
                        break;
                    case 46:
                        FurkationIndex = 32;
                        AddToFurkationIndex("B");
                        break;
                    case 47:
                        FurkationIndex = 34;
                        AddToFurkationIndex("B");
                        break;
                    case 48:
                        FurkationIndex = 36;
                        AddToFurkationIndex("B");
                        break;
                    default:
                        break;
                }
            }
        }

        /// <summary>
        /// The early return means at most one increment applies. The default "" for the second
        /// surface never matches, because only codes in _furkationSurfaces reach this method, so
        /// teeth with one named surface get at most +1.
        /// </summary>
        private void AddToFurkationIndex(string furkationSurface, string furkationSurface2 = "")
        {
            if (OpusSurfaceCode == furkationSurface)
            {
                FurkationIndex += 1;
                return;
            }

            if (OpusSurfaceCode == furkationSurface2)
            {
                FurkationIndex += 2;
            }
        }

        #endregion
    }
}
