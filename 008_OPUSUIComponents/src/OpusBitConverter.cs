using System;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Conversions the tooth chart uses for tooth numbers (11-85), which it keeps as bytes.
    /// </summary>
    public static class OpusBitConverter
    {
        public static byte ToByte(int value)
        {
            return Convert.ToByte(value);
        }
    }
}
