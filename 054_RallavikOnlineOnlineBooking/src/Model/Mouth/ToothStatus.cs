/*
 * Stored status of one tooth, keyed by Id and tagged with a journal entry type number.
 */
using Rallavik.Online.OnlineBooking.Enums;
using System;

namespace Rallavik.Online.OnlineBooking.Model.Mouth
{
    public class ToothStatus : IEntity<int>
    {
        public int Id { get; set; }
        public DateTime StatusUpdated { get; set; }
        public ToothStatusEnum Status { get; set; }
        public int ToothNumber { get; set; }
        public int JournalEntryType { get; set; }
    }
}
