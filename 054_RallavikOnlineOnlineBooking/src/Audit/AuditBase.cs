/*
 * Shared base for every audit record. The constructor stamps the creation time in UTC, sets the
 * text fields to empty and marks the outcome as successful. Subclasses then set only what differs.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    public abstract class AuditBase
    {
        protected AuditBase()
        {
            this.Created = DateTime.UtcNow;
            this.Purpose = string.Empty;
            this.Details = string.Empty;
            this.Successful = true;
			this.ErrorMsg = string.Empty;
        }

		[DataMember(Order = 1)]
        public DateTime Created { get; set; }

		[DataMember(Order = 2)]
        public string Purpose { get; set; }

		[DataMember(Order = 3)]
		public string Details { get; set; }

		[DataMember(Order = 4)]
		public bool Successful { get; set; }

		[DataMember(Order = 5)]
        public string ErrorMsg { get; set; }

		/// <summary>
		/// The constructor does not default this one, so it stays null unless a subclass or caller
		/// sets it.
		/// </summary>
		[DataMember(Order = 6)]
        public string ErrorStackTrace { get; set; }
    }
}
