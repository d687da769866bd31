/*
 * Flag values for a card's state, each a separate power of two, so several can be combined and
 * tested bitwise.
 */
namespace OPUS.UI.Main
{
    using System;

    [Flags]
    enum CardState
    {
        None = 0x0000,
        Ignore = 0x0001,
        Changed = 0x0002,

        Unknown = 0x0004,
        Unavailable = 0x0008,
        Empty = 0x0010,
        Present = 0x0020,
        AttributeMatch = 0x0040,
        Exclusive = 0x0080,

        InUse = 0x0100,
        Mute = 0x0200,
        Unpowered = 0x0400,
    }
}
