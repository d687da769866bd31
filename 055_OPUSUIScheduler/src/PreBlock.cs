/*
 * Represents a pre-booked or blocking span: a time slot carrying its type, expiry, amount per
 * hour, validity and rescheduling flags, with its text shown as caption over description.
 */
using System;
using System.Drawing;
using OPUS.Data.Scheduler;

namespace OPUS.UI.Scheduler
{
    public class PreBlock : TimeSlot, ICloneable
    {
        private bool _isBlocking;
        /// <summary>
        /// The -1 remains only for objects made by the protected parameterless constructor; the
        /// public constructor overwrites it.
        /// </summary>
        private short _expires=-1;

        /// <summary>
        /// Only the hour and minute of date reach the base as the start offset; the constructor
        /// does not assign Date, so the day part is not stored. PatientHealthGroup, the item
        /// groups, Parent_PreblockID and Exported are left for the caller to set.
        /// </summary>
        public PreBlock(ePreblockType preBlockType, bool isBlocking, short expires,
            DateTime expireDate, DateTime date, int duration, Color colour, string caption, string description, decimal amountEachHour, short validFor, bool useAccumulatedAmount, bool allowAllReschedule)
            : base(date.Hour, date.Minute, duration, colour)
        {
            this._isBlocking = isBlocking;
            this.PreBlockType = preBlockType;
            this._expires = expires;
            this.ExpireDate = expireDate;
            this.AmountEachHour = amountEachHour;
            this.ValidFor = validFor;
            this.UseAccumulatedAmount = useAccumulatedAmount;
            this.Description = description;
            this.Caption = caption;
            this.AllowAllReschedule = allowAllReschedule;
        }
        protected PreBlock()
        {}

        public bool UseAccumulatedAmount { get; set; }

        public short ValidFor { get; set; }

        public decimal AmountEachHour { get; set; }

        public ePatientHealthGroup PatientHealthGroup { get; set; }

        public ePatientHealthGroup PatientHealthGroupNone { get; set; }

        public ItemCodeGroups ItemCodeGroups { get; set; }

        public ItemBookingCategories ItemBookingCategories { get; set; }

        /// <summary>
        /// Prebooking Expire Date
        /// </summary>
        public DateTime ExpireDate { get; set; }

        public short Expires
        {
            get { return _expires; }
            set { _expires = value; }
        }

        /// <summary>
        /// The getter joins Caption and Description with a newline; the inherited setter stays
        /// callable, but the value it sets is not what this getter returns.
        /// </summary>
        public override string Text
        {
            get { return Caption + "\n" + Description; }
        }

        public ePreblockType PreBlockType { get; set; }

        public bool IsBlocking 
        { 
            get {  return _isBlocking; }
            set { _isBlocking = value; }
        }

        public int Parent_PreblockID { get; set; }

        public bool Exported { get; set; }

        public bool AllowAllReschedule { get; set; }

        public new object Clone()
        {
            return this.MemberwiseClone();
        }

    } // class Blokering : TimeSlot
}
