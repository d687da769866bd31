/*
 * Flags enum of distinct powers of two, so modes combine with bitwise OR; for example, 1|4 = 5.
 */
using System;

namespace Rallavik.UI.Wpf.Windows
{
    [Flags]
    public enum MessageCentralModes
    { 
        REMITTANCE = 1,
        DIALOGUE = 2,
        TIME_REQUEST = 4,
        TIME_BOOKING = 8,
        TIME_EXPORTED = 16,
        TREATMENT_REQUESTS = 32        
    };
}
