/*
 * Attribute placed on enum members to pair an Opus value with a SkaPa code and a readable
 * description; its internal constructors limit its use to this assembly.
 */
namespace Rallavik.SkaPa
{
    using System;

    public sealed class SkaPaOpusValueAttribute : Attribute
    {
        internal SkaPaOpusValueAttribute(string opusValue, string skaPaValue, string description)
        {
            this.OpusValue = opusValue;
            this.SkaPaValue = skaPaValue;
            this.Description = description;
        }

        /// <summary>
        /// Form taking a second Opus value; the three-argument form leaves OpusValue2 null.
        /// </summary>
        internal SkaPaOpusValueAttribute(string opusValue, string opusValue2, string skaPaValue, string description)
        {
            this.OpusValue = opusValue;
            this.OpusValue2 = opusValue2;
            this.SkaPaValue = skaPaValue;
            this.Description = description;
        }

        public string OpusValue { get; private set; }

        public string OpusValue2 { get; private set; }

        public string SkaPaValue { get; private set; }

        public string Description { get; private set; }
    }
}
