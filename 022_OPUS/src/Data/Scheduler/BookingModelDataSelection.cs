// The members are those the code uses; the numbering follows first use.
using System;

namespace OPUS.Data.Scheduler
{
    [Flags]
    public enum BookingModelDataSelection
    {
        None = 0,
        // 055's appointment book asks for the basic data: the rows alone, no selection added.
        BasicData = None,
        Period = 1,
        Treatment = 2,
        // 055's UIScheduler.AssignBookingModel reads a booking model with its model periods alone: the Period selection.
        BookingModelWithModelPeriodsOnly = Period,
        // 056's archive list reads a recall's booking model for its description, colour and instructions: the model row alone.
        DescriptionColorInstructionsEtc = BasicData
    }
}
