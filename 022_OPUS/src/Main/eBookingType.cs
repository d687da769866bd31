/*
 * Booking kind: None is 0, booking model 1, waiting list 2.
 */
using System;

namespace OPUS.Main
{
    [Serializable]
    public enum eBookingType
    {
        None = 0,
        BookingModel = 1,
        WaitingList = 2
    }
}
