/*
 * Entity for a received settlement and its processing state; ToSettlementDto turns it into the
 * DTO, leaving Content and Checksum behind.
 */
using System;
using Rallavik.Online.OnlineBooking.Features.Clinics.Settlements;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class Settlement : IEntity<int>
    {
        public int Id { get; set; }
        public int BusinessId { get; set; }
        public Guid? DatabaseId { get; set; }
        public string Content { get; set; }
        public bool IsProcessed { get; set; }
        public SettlementStatus Status { get; set; }
        public string StatusDescription { get; set; }
        public DateTime ReceivedOn { get; set; }
        public DateTime? ProcessedOn { get; set; }
        public byte[] Checksum { get; set; }

        /// <summary>
        /// Throws ArgumentException naming the property when BusinessId is 0 or less or DatabaseId
        /// is null. ClinicId joins BusinessId, a hyphen and the Guid in default format, so 42
        /// yields "42-" followed by the Guid's 36 characters.
        /// </summary>
        public SettlementDto ToSettlementDto()
        {
            if (this.BusinessId <= 0)
            {
                throw new ArgumentException("BusinessId");
            }

            if (!(this.DatabaseId != null))
            {
                throw new ArgumentException("DatabaseId");
            }

            SettlementDto result = new SettlementDto
            {
                Id = this.Id,
                ClinicId = this.BusinessId + "-" + this.DatabaseId.ToString(),
                IsProcessed = this.IsProcessed,
                Status = this.Status,
                StatusDescription = this.StatusDescription,
                ReceivedOn = this.ReceivedOn,
                ProcessedOn = this.ProcessedOn
            };

            return result;
        }
    }
}
