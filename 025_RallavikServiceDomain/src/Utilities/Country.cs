/*
 * Country flags use powers of two, so values combine bitwise, e.g. Norway | Sweden = 12.
 */
using System;

namespace Rallavik.Service.Domain.Utilities;

[Flags]
public enum Country : int
{
    Common      = 1,
    Norway      = 4,
    Sweden      = 8,
    Denmark     = 16,
    Finland     = 32,
    Iceland     = 64,
    Germany     = 128,
    Other       = 256
}
