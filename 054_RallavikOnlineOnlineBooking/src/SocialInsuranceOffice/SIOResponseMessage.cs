/*
 * Stored inbound message with its raw bytes, type, id and receipt time. Handled stays null until
 * one of the two methods or the setter assigns it.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public class SIOResponseMessage : IEntity<Int32>
    {
        public virtual Int32 Id { get; set; }
        public virtual Int32 BusinessId { get; set; }
        public virtual Boolean? Handled { get; set; }
        public virtual DateTime ReceivedTime { get; set; }
        public virtual SIOResponseMessageType Type { get; set; }
        public virtual Guid SIOResponseMessageGuid { get; set; }
        public virtual Byte[] Message { get; set; }

        public virtual void SetAsHandled()
        {
            Handled = true;
        }

        /// <summary>
        /// Only sets Handled to false and removes nothing, so false and null remain distinct
        /// states.
        /// </summary>
        public virtual void DeleteSIO()
        {
            Handled = false;
        }
    }
}
