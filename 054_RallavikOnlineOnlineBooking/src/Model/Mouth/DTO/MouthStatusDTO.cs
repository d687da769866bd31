/*
 * Reports one tooth's status, identified by its tooth number, with the time it was updated.
 */
using Rallavik.Online.OnlineBooking.Enums;
using System;

namespace Rallavik.Online.OnlineBooking.Model.Mouth.DTO
{
    public class MouthStatusDTO
    {
        public DateTime StatusUpdated { get; set; }
        public int ToothNumber { get; set; }
        public ToothStatusEnum Status { get; set; }
    }
}
